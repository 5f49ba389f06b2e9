using SeldeRia.Models.Base;
using System.ComponentModel;
using DataAnnot = System.ComponentModel.DataAnnotations;

namespace SeldeRia.Models
{
    [System.Serializable]
    [Description("Ordner")]
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class WebFolder : WebItemBaseIdNameDate
    {

        #region Felder

        private int _ParentId;

        // Das ist nur für temporäre Nutzung, nicht in die Datenbank schreiben!
        public int NewDbId;
        
        #endregion


        #region Eigenschaften
        [DataAnnot.Display(Name = "ParentId", ShortName = "", Description = "")]
        public int ParentId
        {
            get { return _ParentId; }
            set { SetValue(ref _ParentId, value); }
        }

        /// <summary>
        /// Die ChildNodes am Server sind negativ - Umrechnung!
        /// Die echte ID
        /// </summary>
        public int IdInDatabase
        {
            get
            {
                if (Id >= 0)
                { 
                    return Id; 
                }
                return NewDbId;
            }
        }


        #endregion


        #region Konstruktor
        /// <summary>
        /// Konstruktor - kein Parameter
        /// </summary>
        public WebFolder()
        {
            _ParentId = -1;
            Name = "Neues Verzeichnis";
        }

        #endregion


        public override string ToString()
        {
            return string.Format("{0}, ParentId={1}", base.ToString(), this.ParentId);
        }

    }
}
