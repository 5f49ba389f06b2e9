' Helpers for the report designer. The two filename functions share one dialog call that differs
' only in whether the chosen file must already exist, and GetAllReportDesignersDesignPanel
' collects the design panels of the open designer tabs.
Imports DevExpress.XtraBars.Docking2010
Imports DorraLor.WinForms
Imports DevExpress.XtraReports.UserDesigner

Namespace Fkt.Allg
Friend Module mFktAllg


    Friend Function GetFilenameNew(owner As IWin32Window, FilenameCurrent As String) As String
        Return GetFilename(owner, False, FilenameCurrent)
    End Function

    Friend Function GetFilenameOpen(owner As IWin32Window, FilenameCurrent As String) As String
        Return GetFilename(owner, True, FilenameCurrent)
    End Function

    Private Function GetFilename(owner As IWin32Window, MustExist As Boolean, FilenameCurrent As String) As String
        ' MustExist picks the title suffix, giving "Report öffnen" when opening and "Report neu"
        ' for a new file; the filter lists Xml files before repx files.
        Dim Info = IIf(MustExist, "öffnen", "neu")
        Dim filter = "Xml-Dateien|*.xml|Report-Dateien|*.repx"
        Return DorraLor.WinForms.FktDialogs.Hole_Dateiname_Open(filter, 0, "xml", "", MustExist, owner, FilenameCurrent, $"Report {Info}")

    End Function


    Friend Function GetAllReportDesignersDesignPanel(ReportDesigner As XRDesignMdiController) As List(Of XRDesignPanel)
        Dim res As New List(Of XRDesignPanel)
        ' Null-conditional chain: if the controller, its tabbed MDI manager or its view is
        ' missing, the loop is skipped and an empty list is returned.
        Dim documents = ReportDesigner?.XtraTabbedMdiManager?.View?.Documents
        If documents IsNot Nothing Then
            For Each doc In documents
                Dim ctrl = doc?.Control
                Dim ctrlconatiner = TryCast(ctrl, Native.XRDesignPanelContainerControl)
                If ctrlconatiner IsNot Nothing Then
                    ' Only the container's first child is taken; TryCast yields Nothing when that
                    ' child is not an XRDesignPanel, and that Nothing is still added.
                    Dim Panel = TryCast(ctrlconatiner.Controls(0), XRDesignPanel)
                    res.Add(Panel)
                End If
            Next
        End If
        Return res
    End Function

End Module
End Namespace
