' Binding helpers for DevExpress editors. Each editor is bound through its EditValue property,
' with the update mode taken from Dx.FktBaseEdits for the editor's Properties repository item.
' BindBaseEditToDataSource fills in an empty DataMember with the editor's Name and delegates the
' binding itself to FktDataBinding.Bind_Object_To_DataSource. SetDataSourceUpdateMode applies the
' same computed mode to an EditValue binding that already exists.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports System.Windows.Forms

Namespace Extensions

Public Module ExtensionsBaseEdit
    <Extension()> _
     Public Function GetDataSourceUpdateModeForBaseEdit(BaseEdit As BaseEdit) As DataSourceUpdateMode
        Return Dx.FktBaseEdits.GetDataSourceUpdateModeForRepositoryItem(BaseEdit.Properties)
    End Function

    <Extension()>
    Public Sub SetDataSourceUpdateMode(BaseEdit As DevExpress.XtraEditors.BaseEdit)
        Dim Bn = BaseEdit.DataBindings.FindBindingForPropertyName("EditValue")
        ' An editor without an EditValue binding is left unchanged.
        If Bn IsNot Nothing Then Bn.DataSourceUpdateMode = GetDataSourceUpdateModeForBaseEdit(BaseEdit)
    End Sub

    <Extension()>
    Public Function IsLookUpEdit(BaseEdit As BaseEdit) As Boolean
        ' A Nothing editor yields a Nothing type, and IsAssignableFrom returns False for it, so
        ' these tests do not throw on Nothing; subclasses of the tested type also count.
        Return GetType(LookUpEdit).IsAssignableFrom(BaseEdit?.GetType)
    End Function

    <Extension()>
    Public Function IsRadioGroup(BaseEdit As BaseEdit) As Boolean
        Return GetType(RadioGroup).IsAssignableFrom(BaseEdit?.GetType)
    End Function

    <Extension()>
    Public Function IsCheckEdit(BaseEdit As BaseEdit) As Boolean
        Return GetType(CheckEdit).IsAssignableFrom(BaseEdit?.GetType)
    End Function

    <Extension()> _
    Public Function BindBaseEditToDataSource(BaseEdit As BaseEdit, DataSource As Object, Optional DataMember As String = "") As Binding
        Dim DataSourceUpdateMode = GetDataSourceUpdateModeForBaseEdit(BaseEdit)
        Return BindBaseEditToDataSource(BaseEdit, DataSource, DataMember, DataSourceUpdateMode)
    End Function

    <Extension()> _
    Public Function BindBaseEditToDataSource(BaseEdit As BaseEdit, DataSource As Object, DataMember As String, DataSourceUpdateMode As DataSourceUpdateMode) As Binding
        ' An empty DataMember means the member named like the editor. For example, an editor named
        ' Kunde binds EditValue to the data source's Kunde member.
        If DataMember = "" Then DataMember = GetDataMemberStandard(BaseEdit)
        Return DorraLor.WinForms.FktDataBinding.Bind_Object_To_DataSource(BaseEdit, "EditValue", DataSource, DataMember, DataSourceUpdateMode, "")
    End Function

    ''' <summary>
    ''' Führt Bind.ReadValue() für jede Binding durch (unabhängig vom DataSourceUpdateMode)
    ''' </summary>
    ''' <param name="BaseEdit"></param>
    <Extension()> _
    Public Sub RefreshBindings(BaseEdit As BaseEdit)
        For Each bn As Binding In BaseEdit.DataBindings
            bn.ReadValue()
        Next
    End Sub

#Region "Helpers"

    ''' <summary>
    ''' Der Name der Property, der gebunden werden soll
    ''' </summary>
    ''' <returns></returns>
    Private Function GetDataMemberStandard(BaseEdit As BaseEdit) As String
        Dim Result = ""
        ' Result starts empty, so the Name branch always runs.
        If Result = "" Then Result = BaseEdit.Name
        Return Result
    End Function
#End Region

End Module
End Namespace
