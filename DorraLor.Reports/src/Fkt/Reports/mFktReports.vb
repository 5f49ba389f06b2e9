' Moves XtraReport layouts between strings, files and report instances, in either XML or REPX
' format. LoadLayoutFromString and SaveLayoutToString are the core, and both go through a stream.
' ImportFile and ExportToFile wrap them with file dialogs and choose the format from the file
' extension via HoleModeForFile. On load, ModeErrorShow decides whether errors are swallowed,
' shown or rethrown.
Namespace Fkt.Reports
Public Module mFktReports


    Public Sub LoadLayoutFromString(ByVal XrReport As DevExpress.XtraReports.UI.XtraReport, ByVal Text As String, ByVal ModeLoadSave As DorraLor.Reports.En.ModeLoadSave, ByVal ModeErrorShow As DorraLor.En.ModeErrorShow)
        ' Empty text leaves the report's current layout unchanged and raises no error.
        If Text = "" Then
            Return
        End If

        Try
            Using mem = DorraLor.FktBlob.Text_To_Stream(Text)
                ' The stream is rewound so the loader reads from the start, wherever
                ' Text_To_Stream left the position.
                mem.Position = 0
                ' A mode other than Xml or Repx loads nothing and raises no error.
                Select Case ModeLoadSave
                    Case En.ModeLoadSave.Xml : XrReport.LoadLayoutFromXml(mem, False)
                    Case En.ModeLoadSave.Repx : XrReport.LoadLayout(mem)
                End Select
                mem.Close()
            End Using

        Catch ex As Exception
            ' None swallows the error. Otherwise the message gets a context prefix naming the
            ' report and the mode. MessageBox shows a dialog and returns normally, and any other
            ' mode rethrows.
            Select Case ModeErrorShow
                Case DorraLor.En.ModeErrorShow.None
                Case Else
                    ex.InsertExMessage($"ReportSaveText_Set '{XrReport.Name}' ({ModeLoadSave.ToString})", vbNewLine)
                    If ModeErrorShow = DorraLor.En.ModeErrorShow.MessageBox Then
                        DorraLor.mFktDirekt.MsgDxEx(DorraLor.WinForms.GlobalEvents.OnMessageNeedOwner(XrReport).Owner, ex, DorraLor.Ex.ShowDetails.IsChecked)
                    Else
                        Throw
                    End If
            End Select
        End Try
    End Sub

    ''' <summary>
    ''' Uses MessageBox mode, so a bad layout gives back a new T with its default layout after a
    ''' dialog, instead of an exception.
    ''' </summary>
    Private Function GetNewRportFromString(Of T As {DevExpress.XtraReports.UI.XtraReport, New})(ByVal Text As String, ByVal ModeLoadSave As DorraLor.Reports.En.ModeLoadSave) As T
        Dim ret = New T()
        LoadLayoutFromString(ret, Text, ModeLoadSave, DorraLor.En.ModeErrorShow.MessageBox)
        Return ret
    End Function

    Friend Function HoleModeForFile(ByVal FullFilename As String) As En.ModeLoadSave
        ' The suffix is checked without a dot and ignoring case. "Sales.REPX" gives Repx, while
        ' "Sales.xml", a name without extension, or any other name gives Xml.
        If FullFilename.EndsWith("repx", StringComparison.OrdinalIgnoreCase) Then
            Return En.ModeLoadSave.Repx
        Else
            Return En.ModeLoadSave.Xml
        End If
    End Function

    Public Function SaveLayoutToString(ByVal XrReport As DevExpress.XtraReports.UI.XtraReport, ByVal ModeLoadSave As En.ModeLoadSave) As String
        Using mem = New System.IO.MemoryStream
            Select Case ModeLoadSave
                Case En.ModeLoadSave.Xml : XrReport.SaveLayoutToXml(mem)
                Case En.ModeLoadSave.Repx : XrReport.SaveLayout(mem)
            End Select
            Return DorraLor.FktBlob.Stream_To_Text(mem)
        End Using

    End Function

    Public Function ImportFile(ByVal Owner As IWin32Window, ByVal Report As DevExpress.XtraReports.UI.XtraReport) As Boolean
        Dim ret As Boolean = False

        ' An empty file name is treated as a cancelled dialog, and the function then returns
        ' False.
        Dim Filename = Allg.mFktAllg.GetFilenameOpen(Owner, "")
        If Filename <> "" Then
            Dim Mode = HoleModeForFile(Filename)
            ' Load errors are shown in a message box and not rethrown, so True is returned even
            ' when the layout could not be loaded.
            LoadLayoutFromString(Report, IO.File.ReadAllText(Filename), Mode, DorraLor.En.ModeErrorShow.MessageBox)

            ret = True
        End If


        Return ret
    End Function
    Public Sub ExportToFile(ByVal Owner As IWin32Window, ByVal Report As DevExpress.XtraReports.UI.XtraReport)
        Dim Filename = Allg.mFktAllg.GetFilenameNew(Owner, "")
        ' With no file chosen, nothing is written.
        If Filename = "" Then
            Exit Sub
        End If

        Dim Mode = HoleModeForFile(Filename)
        Dim Text = SaveLayoutToString(Report, Mode)

        ' WriteAllText replaces any existing file at that path.
        IO.File.WriteAllText(Filename, Text)

    End Sub

    Public Function GetDefaultReport() As DevExpress.XtraReports.UI.XtraReport
        Return Tools.Reports.GetDefaultReport()
    End Function

    Friend Sub SetReportsNameFromFile(ByVal Report As DevExpress.XtraReports.UI.XtraReport, ByVal Filename As String)
        ' The directory and the extension are dropped; for example, "C:\r\Sales.repx" gives the
        ' name "Sales".
        Report.Name = IO.Path.GetFileNameWithoutExtension(Filename)
    End Sub

End Module
End Namespace
