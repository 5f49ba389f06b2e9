Imports System.IO
Imports DorraLor
Imports DorraLor.IniFiles
Imports Xunit

Public Class IniAndMessageTests

    Private Shared Function TempIni() As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"), "settings.ini")
    End Function

    <Fact>
    Public Sub IniSettingsAreWrittenAndReadBack()
        Dim File = TempIni()
        Dim Direkt As New IniDirekt(File, True)
        ' Both values go into one section with different types, a Double and a String with a
        ' non-ASCII letter, and are read back through the generic Read_Value.
        Direkt.Save_Value("Allgemein", "Breite", 12.5)
        Direkt.Save_Value("Allgemein", "Name", "Säge")
        Assert.Equal(12.5, Direkt.Read_Value(Of Double)("Allgemein", "Breite"))
        Assert.Equal("Säge", Direkt.Read_Value(Of String)("Allgemein", "Name"))

        ' IniInhalteConnections writes its property into the same file that IniDirekt has just
        ' filled.
        Dim Saved As New IniInhalteConnections(File) With {.FilenameConnections = "C:\Daten\connections.xml"}
        Saved.Save_To_File()
        Dim Loaded As New IniInhalteConnections(File)
        Loaded.Load_From_File()
        Assert.Equal(Saved.FilenameConnections, Loaded.FilenameConnections)
        ' Reading the directly written key again after Save_To_File checks that saving the
        ' connections settings leaves the other section's values readable.
        Assert.Equal("Säge", Direkt.Read_Value(Of String)("Allgemein", "Name"))
    End Sub

    ''' <summary>
    ''' Settings class for the checksum test: Blatt counts towards the checksum, while Fenster is
    ''' left out through InCheckSumme:=False.
    ''' </summary>
    Public Class Saege
        Inherits IniInhalte
        <InIni("Saege")> Public Property Blatt As Double = 3.2
        <InIni("Saege", InCheckSumme:=False)> Public Property Fenster As String = "links"
    End Class

    <Fact>
    Public Sub ChecksumCoversOnlyTheValuesMarkedForIt()
        Dim Settings As New Saege
        Dim Before = Settings.GetCheckSumme()
        ' Changing only the excluded property must leave the checksum as it was.
        Settings.Fenster = "rechts"
        Assert.Equal(Before, Settings.GetCheckSumme())
        ' Changing a property that counts must change the checksum.
        Settings.Blatt = 4.5
        Assert.NotEqual(Before, Settings.GetCheckSumme())
    End Sub

    <Fact>
    Public Sub TrySubHandsTheErrorToTheGlobalHandlerInsteadOfShowingIt()
        Dim Seen As Exception = Nothing
        ' The handler stores the exception and marks it handled, so the global event ends its
        ' handling here.
        Dim Handler As GlobalEvents.ExceptionEventHandler = Sub(s, e)
                                                                Seen = e.Exception
                                                                e.Handled = True
                                                            End Sub
        AddHandler GlobalEvents.Exception, Handler
        Try
            ' TrySub returns the exception it caught, and Assert.Same requires it to be the very
            ' object given to the handler.
            Dim Result = FktTry.TrySub(Nothing, Sub() Throw New InvalidOperationException("kaputt"))
            Assert.Same(Seen, Result)
            Assert.Equal("kaputt", Result.Message)
            ' A body that does not throw yields Nothing.
            Assert.Null(FktTry.TrySub(Nothing, Sub() Seen = Nothing))
        Finally
            ' GlobalEvents.Exception is shared by every test, so the handler is removed in Finally
            ' even when an assertion fails.
            RemoveHandler GlobalEvents.Exception, Handler
        End Try
    End Sub

End Class
