' Holds toolbox entries and DLL path lists, and supplies two modal property-grid editors.
' cToolboxInfo turns its data into a ToolboxItem. cDll creates its entry list only when first
' needed. ReportDatabaseIdValueEditor asks GlobalEvents subscribers how to edit a subreport id and
' then follows their answer. ReportFileEditor opens a file dialog owned by the active window and
' keeps the old value if nothing is chosen.
Imports System.Drawing
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.Design
Imports DevExpress.XtraReports.UI
Imports DorraLor.Std.Tools.Extensions
Imports DorraLor.WinForms
Imports DorraLor.Std.Tools
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel
Imports DevExpress.XtraReports.UserDesigner
Imports DorraLor.Reports.DesignerDatabase
Imports DorraLor.Xpo
Imports Microsoft.Win32
Imports DevExpress.Xpo


Namespace Helpers

#Region "cToolboxInfos"
    Public Class cToolboxInfos
        Inherits System.Collections.Generic.List(Of cToolboxInfo)

        Public Sub New()
            MyBase.New
        End Sub

    End Class
#End Region
#Region "cToolboxInfo"
    Public Class cToolboxInfo

        Public Sub New()
        End Sub

        Public Overloads Property Type As System.Type
        Public Overloads Property Bitmap As System.Drawing.Bitmap
        Public Overloads Property Description As String
        Public Overloads Property DisplayName As String

        ''' <summary>
        ''' The ToolboxItem constructor fills its defaults from Type. The bitmap, description, fixed
        ''' company text and display name then replace them.
        ''' </summary>
        Friend Function ToToolboxItem() As System.Drawing.Design.ToolboxItem

            Dim aToolboxItem As New System.Drawing.Design.ToolboxItem(Type)

            aToolboxItem.Bitmap = Bitmap
            aToolboxItem.Description = Description
            aToolboxItem.Company = "DorraLor"
            aToolboxItem.DisplayName = DisplayName

            Return aToolboxItem

        End Function

    End Class
#End Region

#Region "cDlls"
    Public Class cDlls
        Inherits System.Collections.Generic.List(Of cDll)

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Does not check for duplicates or for the file's existence, so adding the same path twice
        ''' gives two entries.
        ''' </summary>
        Public Function AddDll(FullFileName As String) As cDll
            Dim aDll As New cDll(FullFileName)
            Add(aDll)
            Return aDll
        End Function
    End Class
#End Region

#Region "cDll"
    Public Class cDll

        <[ReadOnly](True)>
        <Display(Name:="Path", ShortName:="Path", Description:="der komplette Pfad der dll")>
        Public Overloads Property FullFileName As String
        Private mToolboxInfos As cToolboxInfos

        Public Sub New(FullFileName As String)
            Me.FullFileName = FullFileName
        End Sub

        <[ReadOnly](True)>
        <Display(Name:="Dateiname", ShortName:="Dateiname", Description:="")>
        Public ReadOnly Property Filename
            Get
                Return IO.Path.GetFileName(FullFileName)
            End Get
        End Property

        Public ReadOnly Property ToolboxInfos As cToolboxInfos
            Get
                ' Created on first access, so callers never get Nothing.
                If (mToolboxInfos Is Nothing) Then mToolboxInfos = New cToolboxInfos
                Return mToolboxInfos
            End Get
        End Property


        Public Overrides Function ToString() As String
            Return FullFileName
        End Function
    End Class
#End Region

End Namespace


Namespace TypeEditors
    <System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")>
    Public Class ReportDatabaseIdValueEditor
        Inherits System.Drawing.Design.UITypeEditor

        Public Sub New()


        End Sub

        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            ' Modal makes the property grid show an ellipsis button that calls EditValue.
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
            ' The subscribers' answer selects the path. Cancel keeps the value, ValueNew takes
            ' their value, ObjectEditor hands over to the DevExpress UIObjectEditor, and
            ' OpenFormWithDvSubreports opens the selection form. Any other answer returns the
            ' value unchanged.
            Dim args = DorraLor.Reports.GlobalEvents.OnGlobalDatabaseSubreportNeedInfo(context, provider, value)

            Select Case args.TypHandled
                Case (GlobalEvents.DatabaseSubreportNeedInfoEventArgs.enTypHandled.Cancel)
                    Return value

                Case (GlobalEvents.DatabaseSubreportNeedInfoEventArgs.enTypHandled.ValueNew)
                    Return args.ValueNew

                Case (GlobalEvents.DatabaseSubreportNeedInfoEventArgs.enTypHandled.ObjectEditor)
                    Dim CompositeEditor As New DevExpress.Utils.Editors.UIObjectEditor
                    Return CompositeEditor.EditValue(context, provider, value)

                Case (GlobalEvents.DatabaseSubreportNeedInfoEventArgs.enTypHandled.OpenFormWithDvSubreports)
                    Dim aEditorService As IWindowsFormsEditorService = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                    If (Not aEditorService Is Nothing) Then
                        Dim aForm As Forms.fGetSubReportIdValue
                        aForm = New Forms.fGetSubReportIdValue With {.DatabaseReportId = value}
                        aEditorService.ShowDialog(aForm)
                        ' The form's id is taken only when Uebernommen is set; after it closes,
                        ' the form is disposed whether or not its id was taken.
                        If (aForm.Uebernommen) Then
                            value = aForm.DatabaseReportId
                        End If
                        aForm.Dispose()
                    End If
            End Select
            Return value
        End Function

    End Class

#Region "ReportFileEditor"
    <System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")>
    Public Class ReportFileEditor
        Inherits UITypeEditor

        Public Sub New()


        End Sub

        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object

            Dim aEditorService As IWindowsFormsEditorService = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            ' Without an editor service there is no dialog, and the value comes back unchanged.
            If (aEditorService Is Nothing) Then
                Return value
            End If

            ' Wraps the active window's handle so the file dialog has an owner. ReleaseHandle
            ' afterwards detaches the wrapper without destroying the window.
            Dim lHandle As IntPtr = WinForms.FktApi.GetActiveWindowHandle
            Dim aWnd As New System.Windows.Forms.NativeWindow
            aWnd.AssignHandle(lHandle)

            Dim aStr As String = Fkt.Allg.mFktAllg.GetFilenameOpen(aWnd, value)
            aWnd.ReleaseHandle()
            ' An empty result, such as a cancelled dialog, keeps the previous value.
            If (aStr <> "") Then
                Return aStr
            End If
            Return value

        End Function

    End Class

#End Region
End Namespace
