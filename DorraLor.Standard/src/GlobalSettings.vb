Imports System.Text

''' <summary>
''' Settings shared by the whole process; a host may replace any of them at start.
''' </summary>
Public Class GlobalSettings

    ''' <summary>
    ''' Encrypts passwords and connection strings that are stored in settings and tables.
    ''' </summary>
    Public Shared Property Crt As Interfaces.ICrypt = New Crypt.StringCrypterSimple3Des()

    ''' <summary>
    ''' Encoding of settings files written without an explicit one.
    ''' </summary>
    Public Shared Property EncodingStandard As Encoding = Encoding.UTF8

    Public Shared Property SettingsColumnInfos As New Helpers.SettingsColumnInfos

    Public Shared Property Texts As New Helpers.Texts.Texts

End Class
