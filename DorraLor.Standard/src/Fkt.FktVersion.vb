Public Class FktVersion

    Public Shared Function ProduktNameVersion(ProduktName As String, ByVal Version As Version,
                                              AnzNr As Integer,
                                              MitZeilenumbruch As Boolean) As String
        Dim Result As String = ProduktName & "$$V" & VersionsText(Version, AnzNr)
        ' The replacement runs on the whole text, so a "$$" inside the product name is replaced as
        ' well.
        Return Result.Replace("$$", If(MitZeilenumbruch, vbCrLf, " "))
    End Function

    Public Shared Function VersionsText(Version As Version, AnzahlNummer As Integer) As String

        With Version
            Dim Result As String = .Major.ToString()
            If AnzahlNummer > 1 Then Result &= "." & .Minor
            If AnzahlNummer > 2 Then Result &= "." & .Build
            If AnzahlNummer > 3 Then Result &= "." & .Revision

            Return Result
        End With

    End Function


End Class
