' Holds the user's settings for an import run as a serializable object. Its properties carry
' German display names, descriptions and default values for use in a property editor. The holder
' category is derived from the chosen target type each time it is read, rather than stored.
Imports System.ComponentModel
Imports DorviNix.En
Imports DorraLor.Attr.Daten

Namespace Actions

    <Serializable>
    Public Class OptionsImport
        Inherits DorraLor.Helpers.PropertyChangedBase

        ''' <summary>
        ''' Each initializer matches its DefaultValue attribute, so a new instance counts as
        ''' unchanged in editors that compare against those defaults.
        ''' </summary>
        <DisplayName("Importtyp")>
        <Description("der Standardwert beim Öffnen des Importformulares")>
        <DefaultValue(TypImportTargetFilterEnum.Alle)>
        <ColumnInfo>
        Public Property TypImportTargetFilter As TypImportTargetFilterEnum = TypImportTargetFilterEnum.Alle
        ''' <summary>
        ''' Has no display attributes and starts at the enum's zero value.
        ''' </summary>
        Public Property TypImportTarget As TypImportTargetEnum
        ''' <summary>
        ''' Has no field behind it, so changing TypImportTarget changes what this returns.
        ''' </summary>
        Public ReadOnly Property TypImportTargetHolder As TypImportTargetHolderEnum
            Get
                Return FktAllg.GetTypImportTargetHolder(TypImportTarget)
            End Get
        End Property

        <DisplayName("vorhandenen Daten löschen")>
        <Description("alle vorhandenen Daten des zu importierenden Typs vor dem Import löschen")>
        <DefaultValue(False)>
        <ColumnInfo>
        Public Property ClearBeforeImport As Boolean = False

        <DisplayName("Standardwerte setzen")>
        <Description("wenn ja - werden vor dem Import für die zu importierenden Teile vorhandene Standarwerte gesetzt (falls vorhanden)")>
        <DefaultValue(False)>
        <ColumnInfo>
        Public Property AssignDefaultValuesBeforeImport As Boolean = False

        <DisplayName("Teile aktiv setzen")>
        <Description("setze alle importierten Daten auf 'nutzen' (nur wenn 'nutzen'- Spalte nicht importiert wird)")>
        <DefaultValue(True)>
        <ColumnInfo>
        Public Property SetUseToTrue As Boolean = True

        <DisplayName("Materialien erstellen im Projekt (falls importiert)")>
        <Description("falls Materialien mit importiert werden - diese auch in der Materialliste übernehmen")>
        <DefaultValue(True)>
        <ColumnInfo>
        Public Property CreateMaterialInProject As Boolean = True

        <DisplayName("Form nach Import schließen")>
        <Description("das Import-Formular nach Import automatisch schließen")>
        <DefaultValue(True)>
        <ColumnInfo>
        Public Property CloseFormAfterImport As Boolean = True

        ''' <summary>
        ''' Returning an empty string means any control that shows this object through ToString
        ''' displays no text for it.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return ""
        End Function
    End Class
End Namespace
