' Takes over the report designer's SaveAll command. CanHandleCommand claims only SaveAll and
' passes every other command on to the next handler. HandleCommand routes the call through
' mFktDirekt.TrySub2 with the owner control. DoSaveAll saves each changed report tab, shows how
' many were saved and then lets GlobalEvents notify listeners.
Imports System.Windows.Forms
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.XtraReports.UserDesigner
Imports DevExpress.XtraReports.UserDesigner.Native

Namespace DesignerDatabase

    Public Class CommandHandlerDesigner
        Implements ICommandHandler

        Public ReadOnly Property Owner As Control
        Public ReadOnly Property XrDesigner As XRDesignMdiController

        Public Sub New(Owner As Control, XrDesigner As XRDesignMdiController)
            _Owner = Owner
            _XrDesigner = XrDesigner
        End Sub

        Public Sub HandleCommand(command As ReportCommand, args() As Object) Implements ICommandHandler.HandleCommand
            ' DoHandleCommand is not called directly; it is handed to mFktDirekt.TrySub2 together
            ' with Owner, the command and its arguments.
            mFktDirekt.TrySub2(Owner, AddressOf DoHandleCommand, command, args, True, Nothing)
        End Sub

        Private Sub DoHandleCommand(command As ReportCommand, args() As Object)
            Select Case command
                Case ReportCommand.SaveAll
                    If DoSaveAll(args) Then
                        ' DoSaveAll returns True on every completed run, so listeners are notified
                        ' after each SaveAll, even when no report was changed.
                        GlobalEvents.OnCommandWithEventExecuted(Me, command, args, XrDesigner)
                    End If
            End Select
        End Sub

        Private Function DoOpenFile(args() As Object) As Boolean
            Dim aPanelVorher As XRDesignPanel = XrDesigner.ActiveDesignPanel
            XrDesigner.OpenReport()
            ' Compares panels by reference. If OpenReport leaves the same panel active, for
            ' example after a cancelled dialog, the result is False.
            Return Not (aPanelVorher Is XrDesigner.ActiveDesignPanel)
        End Function

        Private Function DoSaveAll(args() As Object) As Boolean
            Dim lAnzahl As Integer = 0
            ' Both casts assume the MDI manager is a DocumentManager and that every document hosts
            ' an XRDesignPanelContainerControl; anything else throws InvalidCastException.
            For Each aDoc As BaseDocument In CType(XrDesigner.XtraTabbedMdiManager, DocumentManager).View.Documents
                Dim aContainer As XRDesignPanelContainerControl = CType(aDoc.Control, XRDesignPanelContainerControl)
                Dim aPanel As XRDesignPanel = aContainer.DesignPanel
                If aPanel.ReportState = ReportState.Changed Then
                    aPanel.ExecCommand(ReportCommand.SaveFile)
                    lAnzahl += 1
                End If
            Next
            If lAnzahl > 0 Then
                mFktDirekt.MsgDX(XrDesigner.Form, String.Format("{0} Reports gespeichert.", lAnzahl), MessageBoxIcon.Asterisk, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            End If
            Return True
        End Function

        Public Function CanHandleCommand(command As ReportCommand, ByRef useNextHandler As Boolean) As Boolean Implements ICommandHandler.CanHandleCommand
            ' The empty SaveAll branch keeps useNextHandler False, so SaveAll returns True; any
            ' other command returns False and falls through to the next handler.
            useNextHandler = False
            Select Case command
                Case ReportCommand.SaveAll
                Case Else
                    useNextHandler = True
            End Select
            Return Not useNextHandler
        End Function

    End Class

End Namespace
