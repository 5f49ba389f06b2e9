' Builds and shows the library's message boxes, and every dialog goes through DoMsg, a thin
' wrapper around MessageBox.Show. The exception overload of MsgEx first moves itself onto the
' owner control's thread through the DelMsgEx delegate. It then chooses between a plain box and an
' OK/Cancel box whose OK opens a detail form, guided by the ShowDetails and Typ values of an
' RsException. The other members build fixed German texts and captions before calling DoMsg.
Imports System.Windows.Forms
Imports DorraLor.Extensions

Public Class FktMsg

#Region "Msg"

	''' <summary>
	''' The delegate's signature binds it to the Exception overload of MsgEx, so Control.Invoke can
	''' re-enter that overload on the UI thread with the same owner and exception.
	''' </summary>
	Private Shared DelMsgEx As Func(Of IWin32Window, System.Exception, DialogResult) = AddressOf MsgEx
	Public Shared Function MsgEx(Owner As IWin32Window, ByVal ExText As String) As DialogResult
		Return DoMsg(Owner, ExText, MessageBoxIcon.Hand, "Fehler")
	End Function

	Public Shared Function MsgEx(Owner As IWin32Window, ByVal Ex As Exception) As DialogResult

		If Owner IsNot Nothing Then
			Dim OwnerControl = TryCast(Owner, Control)
			If OwnerControl IsNot Nothing Then
				' Invoke runs the dialog on the owner's thread and blocks until it closes; its
				' DialogResult is returned to the caller.
				If OwnerControl.InvokeRequired Then
					Return DirectCast(OwnerControl.Invoke(DelMsgEx, {Owner, Ex}), DialogResult)
				End If

			End If
		End If

		If Ex Is Nothing Then
			Return MsgEx(Owner, "kein Fehler angegeben")
		End If

		Dim Caption = "Fehler"
		Dim Msg = FktException.GetAll_EX_Messages(Ex, True)

		' IsAssignableFrom also matches subclasses of RsException. ShowDetails No, or OnlyDevPc on
		' a PC that is not a dev PC, falls through to the Typ switch. Any other ShowDetails value
		' returns None without a dialog, and so does a Typ other than Fehler or Info.
		If GetType(DorraLor.Ex.RsException).IsAssignableFrom(Ex.GetType()) Then
			Dim RsEx = DirectCast(Ex, DorraLor.Ex.RsException)
			Select Case RsEx.ShowDetails
				Case DorraLor.Ex.ShowDetails.No
				Case DorraLor.Ex.ShowDetails.Yes
					GoTo OnDetails
				Case DorraLor.Ex.ShowDetails.OnlyDevPc
					If FktPcInfo.IsDevPc() Then
						GoTo OnDetails
					End If
				Case Else
					Return DialogResult.None
			End Select

			Select Case RsEx.Typ
				Case DorraLor.Ex.Typ.Fehler
					Return DoMsg(Owner, Msg, MessageBoxIcon.Hand, Caption)
				' Info keeps the caption "Fehler" and changes only the icon.
				Case DorraLor.Ex.Typ.Info
					Return DoMsg(Owner, Msg, MessageBoxIcon.Information, Caption)
			End Select

			Return DialogResult.None
		End If

' Reached by any exception that is not an RsException, and by RsExceptions whose ShowDetails asks
' for details. Cancel closes the box without opening the detail form.
OnDetails:

		Dim Res As DialogResult
		Res = DoMsg(Owner, Msg, MessageBoxIcon.Error, Caption, MessageBoxButtons.OKCancel)
		If Res = DialogResult.OK Then
			WinForms.Forms.fShowException.Show_EX(Ex, Owner)
		End If
		Return Res


	End Function


#End Region

	Public Shared Function MsgFrage(ByVal owner As IWin32Window, ByVal text As String) As DialogResult
		Return DoMsg(owner, text, MessageBoxIcon.Question, "Frage", MessageBoxButtons.YesNo)
	End Function

#Region "Standard MsgBox"

	Public Shared Sub MsgSaved(ByVal Owner As IWin32Window, Optional ByVal Was As String = "", Optional ByVal Zusatz As String = "")
		Dim info As String
		' Example: Was = "Drucker" with an empty Zusatz gives "Einstellungen für 'Drucker'
		' gespeichert".
		info = If(Was = "", "", " für '" & Was & "'")
		Dim text As String = "Einstellungen" & info & " gespeichert"
		If Zusatz <> "" Then
			text &= ControlChars.NewLine & ControlChars.NewLine & Zusatz
		End If
		DoMsg(Owner, text, MessageBoxIcon.Information, "Einstellungen")
	End Sub
	Public Shared Sub MsgDeleted(ByVal Owner As IWin32Window, Optional ByVal Was As String = "", Optional ByVal Zusatz As String = "")
		Dim info As String = If(Was = "", "", " für '" & Was & "'")
		' Was starts the text, so Was = "Datei" gives "Datei gelöscht.". Zusatz follows after a
		' blank line, and the caption is "Einstellungen" here too.
		Dim text As String = Was & " gelöscht."
		If Zusatz <> "" Then
			text &= ControlChars.NewLine & ControlChars.NewLine & Zusatz
		End If
		DoMsg(Owner, text, MessageBoxIcon.Information, "Einstellungen")
	End Sub


#End Region



	Public Shared Function DoMsg(Owner As IWin32Window, Text As String, Optional MessageBoxIcon As MessageBoxIcon = MessageBoxIcon.Information, Optional Caption As String = Nothing, Optional MessageBoxButtons As MessageBoxButtons = MessageBoxButtons.OK, Optional defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As DialogResult
		Return MessageBox.Show(Owner, Text, Caption, MessageBoxButtons, MessageBoxIcon, defaultButton)
	End Function


#Region "Spez Msgs"

	''' <summary>
	''' The default Text holds the {Was} placeholder, which is matched without regard to case. The
	''' box shows the exclamation icon and no caption.
	''' </summary>
	Public Shared Sub MsgKeineDatenGewaehlt(Owner As IWin32Window, Optional Was As String = "Daten", Optional Text As String = "Keine {Was} gewählt.")
		Text.RplRef("{Was}", Was, StringComparison.OrdinalIgnoreCase)
		DoMsg(Owner, Text, MessageBoxIcon.Exclamation)
	End Sub

	Public Shared Sub MsgFileNotFound(Owner As IWin32Window, Filename As String)
		' Goes through the string overload of MsgEx, so the box gets the error icon and the
		' caption "Fehler", with the file name on its own line.
		MsgEx(Owner, $"Datei nicht gefunden {vbNewLine}{Filename}")
	End Sub

#End Region

End Class
