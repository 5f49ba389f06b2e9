using System.ComponentModel;

namespace SeldeRia
{
    /// <summary>
    /// Die int Werte des Enum müssen mit den int Werten des Enum RensaBex.Lizenz.EnumLizenzKeysCutOpti
    /// übereinstimmen! - Beim Hinzufügen muss in der Datei LizenzRefs.cs ein neuer Wert für den neuen Enum hinzugefügt werden.
    /// </summary>
    public enum LizenzKeyCutOptiEnum
    {
        /// <summary>
        /// CutOpti
        /// nach Kisten und Material fragen, wenn Cut und Kiste und Dimension 1 true und vorhanden ist
        /// </summary>
        CanDim1,

        /// <summary>
        /// CutOpti
        /// nach Kisten und Material fragen, wenn Cut und Kiste und Dimension 2 true und vorhanden ist
        /// </summary>
        CanDim2,

        /// <summary>
        /// CutOpti
        /// nach Importieren fragen, wenn Kiste und Material, wenn Cut dann Export
        /// </summary>
        CanImportExport,


        /// <summary>
        /// Anleimer-Einstellungen anzeigen in FormSel: ja / nein
        /// </summary>
        [Description("Anleimer")]
        CanEdgeProtectors,

        /// <summary>
        /// Etiketten drucken: ja / nein
        /// </summary>
        CanLabel,

        /// <summary>
        /// Begrenzung für SourceMaterial in CutOpti
        /// </summary>
        LimitCountSourceMaterials,

        /// <summary>
        /// Begrenzung für distinct SourceBlanc in CutOpti
        /// </summary>
        LimitCountSourceBlancsDistinct,

        /// <summary>
        /// Begrenzung für Total SourceBlanc in CutOpti
        /// </summary>
        LimitCountSourceBlancsTotal,

        /// <summary>
        /// Begrenzung für distinct SourceCut in CutOpti
        /// </summary>
        LimitCountSourceCutsDistinct,

        /// <summary>
        /// Begrenzung für Total SourceCut in CutOpti
        /// </summary>
        LimitCountSourceCutsTotal,

        /// <summary>
        /// Begrenzung für Series in CutOpti
        /// </summary>
        LimitCountCalculations
    }
}
