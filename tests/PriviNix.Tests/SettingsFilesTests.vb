Imports System.IO
Imports DorraLor
Imports DorraLor.Helpers
Imports Xunit

Public Class SettingsFilesTests

    ''' <summary>
    ''' Builds settings whose DefaultColumnWidthDbl of 77 differs from the 55 that a fresh instance
    ''' carries (see the missing-file test), so a load that silently falls back to a new instance
    ''' can't pass the width check.
    ''' </summary>
    Private Shared Function Changed() As SettingsColumnInfos
        Return New SettingsColumnInfos With {.ShowFieldnameInTooltip = False, .DefaultColumnWidthDbl = 77}
    End Function

    <Fact>
    Public Sub XmlAndJsonSettingsFilesRoundTrip()
        ' A GUID-named folder under the temp path keeps parallel or repeated runs from reading
        ' each other's files.
        Dim Dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Dir)
        Dim XmlFile = Path.Combine(Dir, "s.xml"), JsonFile = Path.Combine(Dir, "s.json")

        FktXml.ObjectSaveToXmlFile(XmlFile, Changed())
        FktJson.ObjectSaveToJsonFile(JsonFile, Changed())

        ' Only the XML load checks the boolean; the loop below covers the widths for both formats.
        Assert.False(FktXml.ObjectLoadFromXmlFile(Of SettingsColumnInfos)(XmlFile, En.ModeError.ThrowError).ShowFieldnameInTooltip)
        For Each Loaded In {FktXml.ObjectLoadFromXmlFile(Of SettingsColumnInfos)(XmlFile, En.ModeError.ThrowError),
                            FktJson.ObjectLoadFromJsonFile(Of SettingsColumnInfos)(JsonFile, En.ModeError.ThrowError)}
            Assert.Equal(77, Loaded.DefaultColumnWidthDbl)
            ' DefaultColumnWidthInt is expected to stay 40 although the Dbl width was set to 77,
            ' so the two widths are not tied together.
            Assert.Equal(40, Loaded.DefaultColumnWidthInt)
        Next
    End Sub

    <Fact>
    Public Sub MissingSettingsFileFollowsModeError()
        ' A fresh GUID name makes sure the file does not exist.
        Dim Missing = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".xml")
        ' Each ModeError value picks a different outcome for the same missing file: NewInstanz
        ' yields a default object, Nothing yields null and ThrowError raises.
        Assert.Equal(55, FktXml.ObjectLoadFromXmlFile(Of SettingsColumnInfos)(Missing, En.ModeError.NewInstanz).DefaultColumnWidthDbl)
        Assert.Null(FktJson.ObjectLoadFromJsonFile(Of SettingsColumnInfos)(Missing, En.ModeError.Nothing))
        Assert.ThrowsAny(Of Exception)(Function() FktXml.ObjectLoadFromXmlFile(Of SettingsColumnInfos)(Missing, En.ModeError.ThrowError))
    End Sub

    <Fact>
    Public Sub ConnectionStringPasswordIsEncryptedAndObscured()
        Dim Plain = "Data Source=db.sqlite;Password=geheim"
        Dim Crypted = FktConnectionString.DoEnCryptConnectionString(GlobalSettings.Crt, Plain)
        Assert.DoesNotContain("geheim", Crypted)
        ' Encryption replaces the plain Password part with a PasswordCrypted part.
        Assert.Contains("PasswordCrypted", Crypted, StringComparison.OrdinalIgnoreCase)
        ' The result is lowered so the checks don't depend on how the decrypt step cases the keys.
        Dim Back = FktConnectionString.DoDeCryptConnectionString(GlobalSettings.Crt, Crypted).ToLower
        Assert.Contains("password=geheim", Back)
        Assert.Contains("data source=db.sqlite", Back)
        Dim Obscure = FktConnectionString.DoMakeConnectionStringObscure(Plain)
        Assert.DoesNotContain("geheim", Obscure)
        Assert.Contains("db.sqlite", Obscure)
        ' The password value is an empty pair of double quotes.
        Dim Leer = "Data Source=db.sqlite;Password="""""
        ' Leer is changed in place, so the call must take its argument by reference.
        FktConnectionString.RemoveEmptyPartsFromConnectionString(Leer)
        Assert.Equal("data source=db.sqlite", Leer.ToLower)
    End Sub

    <Fact>
    Public Sub ConnectionStringWithAnApostropheInAQuotedPathIsDecrypted()
        ' The single quote sits inside a double-quoted value, so the parser must not treat it as
        ' the start of a quoted part.
        Dim Plain = "Data Source=""/home/o'brien/db.sqlite"";Password=geheim"
        Dim Crypted = FktConnectionString.DoEnCryptConnectionString(GlobalSettings.Crt, Plain)
        Dim Back = FktConnectionString.DoDeCryptConnectionString(GlobalSettings.Crt, Crypted).ToLower
        Assert.Contains("password=geheim", Back)
    End Sub

End Class
