' Holds the DXF export options, each with its default kept in one place. Where a constant exists,
' it feeds both the DefaultValue attribute and the initializer, so the two cannot drift apart. The
' constructor then calls SetDefaultValuesToProperties, and Clone gives a shallow copy of the
' settings.
Imports DorraLor.Attributes
Imports DorraLor.Helpers

Namespace Settings
    <Serializable>
    Public Class SettingsExportDxf
        Inherits PropertyChangedBase

        ''' <summary>
        ''' Holds the {AppDataPath} token literally; nothing in this class replaces it with a real
        ''' path.
        ''' </summary>
        Private Const coStandardFolderMask As String = "{AppDataPath}\data\dxf"


        Public Sub New()
            SetDefaultValuesToProperties()
        End Sub

        <ComponentModel.Description("Das Standardverzeichnis '{AppDataPath}\data\dxf' möglich'")>
        <ComponentModel.DefaultValue(coStandardFolderMask)>
        Public Property StandardFolderMask As String = coStandardFolderMask

        Private Const coOffsetX As Integer = 50
        <ComponentModel.DataAnnotations.Display(Name:="Abstand der Packmuster horizontal (mm)")>
        <ComponentModel.DefaultValue(coOffsetX)>
        Public Property OffsetX As Integer = coOffsetX


        Private Const coWidthDim1 As Integer = 10
        <ComponentModel.DataAnnotations.Display(Name:="Breite für Stangen (mm)")>
        <ComponentModel.DefaultValue(coWidthDim1)>
        Public Property WidthDim1 As Integer = coWidthDim1

        <ComponentModel.DataAnnotations.Display(Name:="Nebeneinander")>
        <ComponentModel.DefaultValue(True)>
        Public Property Nebeneinander As Boolean = True


        <ComponentModel.DataAnnotations.Display(Name:="Speichermode")>
        <ComponentModel.DefaultValue(En.DxfSaveModeEnum.Text)>
        Public Property SaveMode As En.DxfSaveModeEnum = En.DxfSaveModeEnum.Text

        ''' <summary>
        ''' Declared Single so it matches the property type and the Single overload of DefaultValue.
        ''' </summary>
        Private Const coFontHeight As Single = 10

        <ComponentModel.DataAnnotations.Display(Name:="Schriftgröße")>
        <ComponentModel.DefaultValue(coFontHeight)>
        Public Property FontHeight As Single = coFontHeight

        <ComponentModel.DataAnnotations.Display(Name:="Reste-Ausgabe")>
        <ComponentModel.DefaultValue(En.DxfRestsModeEnum.None)>
        Public Property RestsMode As En.DxfRestsModeEnum = En.DxfRestsModeEnum.None

        <ComponentModel.DataAnnotations.Display(Name:="nur das aktuelle Packmuster ausgeben")>
        <ComponentModel.DefaultValue(False)>
        Public Property CurrentPackageOnly As Boolean = False


        <ComponentModel.DataAnnotations.Display(Name:="jedes Packmuster in eine einzelne Datei (Dateiname ist Name des Packmusters)")>
        <ComponentModel.DefaultValue(False)>
        Public Property FileJePackage As Boolean
            Get
                Return _FileJePackage
            End Get
            Set(value As Boolean)
                ' The export window shows the folder or the file editor by this change.
                SetValue(_FileJePackage, value)
            End Set
        End Property
        Private _FileJePackage As Boolean = False

        ''' <summary>
        ''' MemberwiseClone copies fields shallowly. The fields declared here are strings, numbers,
        ''' booleans and enums, so changing the copy's values leaves the original unchanged. Fields
        ''' of the base class are copied by the same shallow rule.
        ''' </summary>
        Public Function Clone() As SettingsExportDxf
            Return DirectCast(MemberwiseClone, SettingsExportDxf)
        End Function

    End Class
End Namespace
