' Shows an XtraReport's layout as text in a memo, serialized in the format picked in a radio
' group. The user can copy the text, open it in Notepad, or hand it back through the Uebernommen
' event together with the chosen mode. The text is rebuilt whenever the report or the mode
' changes, but only after Load has filled the radio group and set its default.
Imports DevExpress.XtraBars
Imports DorraLor.Dx
Imports DorraLor.Reports.Fkt.Reports
Imports DorraLor.WinForms
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DorraLor.Extensions

Namespace Forms
Public Class fXML

    Inherits Dx.Forms.fBaseDx

    ''' <summary>
    ''' Stays False until Load has filled the mode items and set the default mode, so DoSetText does
    ''' nothing before then.
    ''' </summary>
    Private IsInited As Boolean = False

    ''' <summary>
    ''' Meldet den übernommenen Text und den Speichermodus zurück
    ''' </summary>
    Public Event Uebernommen(Sender As fXML, e As eUebernommen)

    Public Property XrReport() As DevExpress.XtraReports.UI.XtraReport
        Get
            Return mXrReport
        End Get
        Set(ByVal Value As DevExpress.XtraReports.UI.XtraReport)
            mXrReport = Value
            ' Before Load this only stores the report, and Load builds the text later.
            DoSetText()
        End Set
    End Property

    Private mXrReport As XtraReport

    Private Sub fMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        FktRadioGroup.Enum_Values_Auf_Items(Of En.ModeLoadSave)(New RepositoryItemRadioGroup() {rpiSaveMode})
        ' This fires rdgSaveMode_EditValueChanged, but DoSetText returns early because IsInited is
        ' still False, so the call after it builds the first text.
        rdgSaveMode.EditValue = En.ModeLoadSave.Xml

        IsInited = True

        DoSetText()
        DoSetWordWrap()
    End Sub

    Private Sub rpiSaveMode_EditValueChanged(sender As Object, e As EventArgs) Handles rpiSaveMode.EditValueChanged
        ' Copies the in-place editor's value into rdgSaveMode so that its change handler rebuilds
        ' the text.
        Dim xRpi As RadioGroup = sender
        rdgSaveMode.EditValue = xRpi.EditValue
    End Sub


    Private Sub rpiWordWrap_CheckedChanged(sender As Object, e As EventArgs) Handles rpiWordWrap.CheckedChanged
        Dim x As CheckEdit = sender
        chkWordWrap.EditValue = x.EditValue
    End Sub

    Private Sub rdgSaveMode_EditValueChanged(sender As Object, e As EventArgs) Handles rdgSaveMode.EditValueChanged
        DoSetText()
    End Sub

    Private Sub chkWordWrap_EditValueChanged(sender As Object, e As EventArgs) Handles chkWordWrap.EditValueChanged
        DoSetWordWrap()
    End Sub

    Private Sub bmMain_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bmMain.ItemClick
        Select Case True
            Case e.Item Is btnOpen
                mFktDirekt.TrySub(Me, AddressOf DoOpenNotePad, True, Nothing)
            Case e.Item Is btnUebernehmen
                mFktDirekt.TrySub(Me, AddressOf DoUebernehmen, True, Nothing)
            Case e.Item Is btnCopy
                Clipboard.SetText(txtXML.Text.Ok)
        End Select
    End Sub

    Private Sub DoOpenNotePad()
        FktApi.NotePad_Open_mit_Text(txtXML.Text, 5, "notepad.exe")
    End Sub

    Private Sub DoUebernehmen()
        ' Passes the memo's current text, including any edits the user made, not a fresh
        ' serialization of the report.
        RaiseEvent Uebernommen(Me, New eUebernommen(txtXML.Text, rdgSaveMode.EditValue))
    End Sub

    Private Sub DoSetText()

        If Not IsInited Then
            Return
        End If

        Dim xMode As En.ModeLoadSave = rdgSaveMode.EditValue
        txtXML.Text = SaveLayoutToString(mXrReport, xMode)
    End Sub

    Private Sub DoSetWordWrap()
        ' Changes only how the memo shows the text, not the text itself.
        txtXML.Properties.WordWrap = chkWordWrap.EditValue
    End Sub

    Public Class eUebernommen
        Friend Sub New(Text As String, ModeLoadSave As En.ModeLoadSave)
            Me.Text = Text
            Me.ModeLoadSave = ModeLoadSave
        End Sub

        Public Property Text As String
        Public Property ModeLoadSave As En.ModeLoadSave

    End Class

End Class
End Namespace
