Imports DorraLor
Imports DorraLor.Crypt
Imports Xunit

Public Class CryptTests

    <Fact>
    Public Sub EachCryptRoundTripsItsText()
        ' The shared global crypt and two keyed implementations must each turn the text into
        ' something else and then return it unchanged.
        For Each Crt As Interfaces.ICrypt In {GlobalSettings.Crt, New StringCrypterSimple3Des("Schluessel"), New CryptText("Schluessel")}
            Dim Secret = "Data Source=C:\db.sqlite;Password=geheim 42"
            Dim Coded = Crt.EnCrypt(Secret)
            Assert.NotEqual(Secret, Coded)
            Assert.Equal(Secret, Crt.DeCrypt(Coded))
        Next
    End Sub

End Class
