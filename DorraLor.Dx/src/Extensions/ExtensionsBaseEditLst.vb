' Extensions over a sequence of DevExpress editors that apply the single-editor helpers to each
' element in turn: binding, update-mode setting and binding refresh. They also collect editor
' names and strip buttons from ButtonEdit editors.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors

Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports System.Windows.Forms

Namespace Extensions

Public Module ExtensionsBaseEditLst
    ''' <summary>
    ''' Returns every removed button across all editors, in enumeration order; editors that are not
    ''' ButtonEdit lose nothing.
    ''' </summary>
    <Extension()> _
     Public Function RemoveEditorButtons(BaseEditLst As IEnumerable(Of BaseEdit), NurReadOnly As Boolean, NurBtnOhneTag As Boolean) As List(Of DevExpress.XtraEditors.Controls.EditorButton)
        Dim Result = New List(Of DevExpress.XtraEditors.Controls.EditorButton)()
        For Each BaseEdit In BaseEditLst
            ' With NurReadOnly set, editors that are not read-only are skipped entirely.
            If NurReadOnly = True AndAlso BaseEdit.Properties.ReadOnly = False Then Continue For
            'für ButtonEdits, welche Filter-Btn haben
            Dim be = TryCast(BaseEdit, ButtonEdit)
            Dim Btns As New List(Of DevExpress.XtraEditors.Controls.EditorButton)
            If be IsNot Nothing Then
                For Each btn As DevExpress.XtraEditors.Controls.EditorButton In be.Properties.Buttons
                    ' With NurBtnOhneTag set, a button stays on the editor when its tag text,
                    ' after ExtensionsString.Ok and Trim, is not empty.
                    If NurBtnOhneTag = True AndAlso ExtensionsString.Ok(CStr(btn.Tag)).Trim <> "" Then Continue For
                    Btns.Add(btn)
                Next
            End If
            ' Buttons are removed only after the scan, because removing from Buttons while
            ' enumerating it would break the enumeration. For editors that are not ButtonEdit,
            ' Btns stays empty, so be is never used here while it is Nothing.
            For Each btn In Btns
                be.Properties.Buttons.Remove(btn)
            Next
            Result.AddRange(Btns)
        Next
        Return Result
    End Function

#Region "Bind"
    <Extension()>
    Public Sub BindToDataSource(BaseEditLst As IEnumerable(Of DevExpress.XtraEditors.BaseEdit), DataSource As Object,
                       Optional DataMember As String = "")
        For Each BaseEdit In BaseEditLst
            ' Every editor gets the same DataSource; with an empty DataMember, each one binds to
            ' the member named like itself.
            BindBaseEditToDataSource(BaseEdit, DataSource, DataMember)
        Next
    End Sub
#End Region

#Region "Helpers"

    <Extension()>
    Public Function GetNames(BEs As IEnumerable(Of DevExpress.XtraEditors.BaseEdit)) As List(Of String)
        Dim result As New List(Of String)
        For Each be In BEs
            result.Add(be.Name)
        Next
        Return result
    End Function
#End Region

    <Extension()>
    Public Sub SetDataSourceUpdateMode(BaseEdits As IEnumerable(Of DevExpress.XtraEditors.BaseEdit))
        For Each be In BaseEdits
            be.SetDataSourceUpdateMode()
        Next
    End Sub

    <Extension()>
    Public Sub RefreshBindings(BaseEdits As IEnumerable(Of DevExpress.XtraEditors.BaseEdit))
        For Each be In BaseEdits
            be.RefreshBindings()
        Next
    End Sub

End Module

End Namespace
