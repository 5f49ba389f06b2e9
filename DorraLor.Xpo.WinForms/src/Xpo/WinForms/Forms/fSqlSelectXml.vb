' Lets the user edit and check a DevExpress SQL query held as XML text. On first runtime load,
' DbQueryXml is copied into MemoXml. Test parses the memo text into a SqlQuery and shows a message
' on success. OK runs the same parse silently, then writes the text back and closes. Callers set
' DbQueryXml before showing the form and read both properties after it closes.
Imports System.ComponentModel
Imports DorraLor.Dx.Forms
Imports DorraLor.Extensions
Imports DevExpress.XtraBars
Imports DevExpress.DataAccess.Sql
Namespace Xpo.WinForms.Forms
Public Class fSqlSelectXml
    Inherits fBaseDx

    Public Sub New()
        InitializeComponent()
    End Sub

    <Browsable(False)>
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property DbQueryXml As String

    <Browsable(False)>
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property resUebernommen As Boolean = False


    Private Sub ucSqlSelectXml_LoadFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        MemoXml.Text = DbQueryXml
    End Sub

    Private Sub btnOk_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnOk.ItemClick
        Me.TrySub(AddressOf DoUebernehmen, True, Nothing)
    End Sub

    Private Sub btnTest_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BtnTest.ItemClick
        Me.TrySub1(Of Boolean)(AddressOf DoTest, True, True, Nothing)
    End Sub

    Public Sub DoUebernehmen()
        Me.ValidateChildren()
        ' If the parse fails, it throws here, so DbQueryXml and resUebernommen stay unchanged and
        ' the form stays open.
        Call DoTest(False)
        DbQueryXml = MemoXml.Text
        resUebernommen = True
        Me.Close()
    End Sub


    Public Sub DoTest(MitMsg As Boolean)
        Me.ValidateChildren()
        Dim resLocal As SqlQuery

        Try
            ' The parsed query is never used; the call only proves that the text loads.
            resLocal = FktSqlQuery.LoadSqlQueryFromXml(MemoXml.Text)
        Catch ex As Exception
            Throw New DorraLor.Ex.ExceptionInfo(ExtensionsException.GetAllMessages(ex, True, True, True))
        End Try
        If MitMsg Then
            mFktDirekt.MsgDX(Me, "Ok.", MessageBoxIcon.Asterisk, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
        End If
    End Sub

End Class
End Namespace
