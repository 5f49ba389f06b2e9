Imports DevExpress.Xpo
Imports DorviNix
Imports DorviNix.Actions
Imports DorviNix.Settings

''' <summary>
''' The program's settings: each settings object is kept whole, packed by FktBlob, in the TbVarsUser
''' row of the property named after its class; loaded at start and saved when its window says save.
''' </summary>
Public Class ProgramSettings
    Inherits DorraLor.Xpo.Helpers.VarsUserXpo

    Public Property Draw As SettingsDraw
    Public Property ExportDxf As SettingsExportDxf
    Public Property Parameter As SettingsParameter
    Public Property Etiketten As SettingsEtiketten
    Public Property Import As OptionsImport
    Public Property Formate As SettingsFormate
    Public Property Library As SettingsLibrary

    Public Sub New(Session As Session)
        MyBase.New(Session)
        Draw = Load(Of SettingsDraw)()
        ExportDxf = Load(Of SettingsExportDxf)()
        Parameter = Load(Of SettingsParameter)()
        Etiketten = Load(Of SettingsEtiketten)()
        Import = Load(Of OptionsImport)()
        Formate = Load(Of SettingsFormate)()
        Library = Load(Of SettingsLibrary)()
    End Sub

    ' Only name the rows and give their type to VarsUserXpo: Load and Save read and write the rows.
    Private Property SettingsDraw As Byte()
    Private Property SettingsExportDxf As Byte()
    Private Property SettingsParameter As Byte()
    Private Property SettingsEtiketten As Byte()
    Private Property OptionsImport As Byte()
    Private Property SettingsFormate As Byte()
    Private Property SettingsLibrary As Byte()

    ''' <summary>
    ''' The stored object, or a new one when none is stored yet.
    ''' </summary>
    Public Function Load(Of T As New)() As T
        Return DorraLor.FktBlob.ObjectFromBlob(Of T)(GetValue(Of Byte())(GetType(T).Name), True, DorraLor.En.ModeError.NewInstanz)
    End Function

    Public Sub Save(Settings As Object)
        SetValue(DorraLor.FktBlob.ObjectToBlob(Settings, True), Settings.GetType.Name)
    End Sub

End Class
