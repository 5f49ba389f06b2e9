' Abstract attributes for parameters and properties that supply an editor with its list of items.
' Derived classes implement GetDataSource, and the base constructor sets GetDataSourceMode to
' GetDataSourceFunction. The combo box variant adds a ComboBoxInfo carrying its display settings.
Namespace Attributes

    <AttributeUsage(AttributeTargets.Parameter Or AttributeTargets.Property)>
    Public MustInherit Class RepositoryItemAttribute
        Inherits Attribute

        Public Enum GetDataSourceModeEnum
            ''' <summary>
            ''' mit Datensourcen Function wird die GetDataSource-Funktion aufgerufen und kann zur Laufzeit die verfügbaren Daten liefern.
            ''' </summary>
            GetDataSourceFunction = 0

            ''' <summary>
            ''' Manuell müssen die Daten von autorisierter Stelle zugewiesen werden.
            ''' </summary>
            Manual = 1
            ''' <summary>
            ''' Without an explicit value this member gets 2, the next value after Manual.
            ''' </summary>
            Create_by_Attribute
        End Enum

        Public MustOverride Function GetDataSource() As ICollection

        Protected Sub New()
            MyBase.New()
            GetDataSourceMode = GetDataSourceModeEnum.GetDataSourceFunction
        End Sub

        Property GetDataSourceMode As GetDataSourceModeEnum
    End Class

    <AttributeUsage(AttributeTargets.Parameter Or AttributeTargets.Property)>
    Public MustInherit Class RepositoryItemComboBoxAttribute
        Inherits RepositoryItemAttribute

        <Serializable>
        Public Class ComboBoxInfo
            Property TextEditStyle As En.Dx.TextEditStyles = En.Dx.TextEditStyles.Standard
            Property NullText As String = ""
            Property PopupWidth As Integer = -1
            Property PopupHeight As Integer = -1
        End Class

        Protected Sub New()
            MyBase.New
            ' Each attribute instance gets its own ComboBoxInfo, so changing one leaves other
            ' instances untouched.
            ComboBoxInfos = New ComboBoxInfo
        End Sub

        Property ComboBoxInfos As ComboBoxInfo

    End Class

End Namespace
