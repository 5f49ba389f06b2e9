' Lets the user view, build, test and save an XML query text, working on a copy (QueryStringClone)
' of the committed QueryString. Bar item clicks go through DoItemClick: Build opens the query
' editor through FktSqlQuery.DoEditQuery, Test runs the copy against ConnectionString and shows
' the result, Reset restores the copy, and Save commits it and raises ClickedSave. IsChanged
' tracks unsaved edits, and its setter enables Save and Reset. On first runtime handle creation
' the text editor is bound to QueryStringClone and a shared editor event is hooked, so DxQueryXml
' properties of DatabaseQuery objects can be edited with the same editor.
Imports DevExpress.XtraBars
Imports DorraLor.Ado
Imports DorraLor.Daten
Imports DorraLor.Dx
Imports DorraLor.Dx.Controls.Base
Imports DorraLor.Extensions
Imports DorraLor.Xpo
Imports DorraLor.Xpo.WinForms.Helpers

Namespace Controls
Public Class UcBuildQuery
    Inherits ucBaseDx
    Implements System.ComponentModel.INotifyPropertyChanged

    Private IsInited As Boolean = False
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Public Event ClickedSave As EventHandler

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub OnPropertyChanged(ByVal PropertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(PropertyName))
    End Sub


    Private _ConnectionString As String = ""
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ConnectionString As String
        Get
            Return _ConnectionString
        End Get
        Set(value As String)
            ' Equal values return early, so PropertyChanged is raised only on a real change.
            If _ConnectionString = value Then Return
            _ConnectionString = value
            OnPropertyChanged("ConnectionString")
        End Set
    End Property

    Private WithEvents _QueryString As String = ""

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property QueryString As String
        Get
            Return _QueryString
        End Get
        Set(value As String)
            ' This is a reference comparison, so the early return happens only when the same
            ' string instance is assigned again.
            If _QueryString Is value Then Return
            _QueryString = value
            ' Copying into the clone may set IsChanged to True. The next line then resets it, so a
            ' newly assigned query counts as unsaved-free.
            QueryStringClone = QueryString
            IsChanged = False

            OnPropertyChanged("QueryString")


        End Set
    End Property

    ''' <summary>
    ''' The initializer runs with the initial empty _QueryString.
    ''' </summary>
    Private _QueryStringClone As String = _QueryString


    Public Property QueryStringClone As String
        Get
            Return _QueryStringClone
        End Get
        Set(value As String)
            If _QueryStringClone = value Then Return
            _QueryStringClone = value
            IsChanged = True

            OnPropertyChanged("QueryStringClone")
        End Set
    End Property
    Private _IsChanged As Boolean = False
    Public Property IsChanged As Boolean
        Get
            Return _IsChanged
        End Get
        Set(value As Boolean)
            If _IsChanged = value Then Return
            _IsChanged = value

            ' DoIsChanged runs only when the flag actually flips, keeping Save and Reset in step
            ' with it.
            Call DoIsChanged()
        End Set
    End Property

    ''' <summary>
    ''' DoIsChanged runs on every call. The IsInited guard makes the shared handler and the data
    ''' binding get added only once, so repeated handle creation does not stack handlers or
    ''' bindings.
    ''' </summary>
    Private Sub ucSqlSelectBuild_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles MyBase.HandleCreatingFirstRuntime
        DoIsChanged()
        If IsInited = False Then
            Me.BtnEdit.ImageOptions.Image = Images.Bitmaps.Data_Edit_16
            AddHandler TypeEditors.UiUserEventEditor.Edit, AddressOf EhUserEventEditor_Edit
            FktBaseEdits.BindBaseEditToObject(txtQueryStringClone, Me, "QueryStringClone")
        End If
        IsInited = True
    End Sub

    Private Sub BarManager1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarManager1.ItemClick
        ' Runs DoItemClick through TrySub1, passing the click arguments.
        Me.TrySub1(AddressOf DoItemClick, e, True, Nothing)
    End Sub
    ''' <summary>
    ''' Acts only when no other handler has claimed the edit, the instance is exactly a
    ''' DatabaseQuery, and the property is DxQueryXml. An empty editor result leaves e unhandled.
    ''' </summary>
    Private Sub EhUserEventEditor_Edit(Sender As Object, e As TypeEditors.UiUserEventEditor.EditEventArgs)
        If e.Handled Then
            Return
        End If
        If e.context.Instance.GetType Is GetType(DatabaseQuery) Then

            If TypeOf e.context.Instance Is DatabaseQuery Then
                Select Case e.context.PropertyDescriptor.Name
                    Case "DxQueryXml"
                        Dim sRetV = DoEditDxQueryXml(e.service, e.value)
                        If sRetV <> "" Then
                            e.NewValue = sRetV
                            e.Handled = True
                        End If
                End Select
            End If
        End If
    End Sub
    Private Sub txtQueryStringClone_EditValueChanged(sender As Object, e As EventArgs) Handles txtQueryStringClone.EditValueChanged
        ' Typed text that differs from the bound property marks the control as changed before the
        ' binding writes the value back.
        If QueryStringClone <> txtQueryStringClone.Text Then
            IsChanged = True
        End If

    End Sub
    Private Sub btnEdit_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles BtnEdit.CheckedChanged
        Call DoSetReadOnly()
    End Sub
    Private Sub DoItemClick(ByVal e As ItemClickEventArgs)
        ' Validating first pushes pending editor text through the binding into QueryStringClone,
        ' so each button works on the latest text.
        Call ValidateChildren()

        Select Case True
            Case e.Item Is BtnBuild
                Call DoEdit()
            Case e.Item Is BtnTest
                Call DoTest()
            Case e.Item Is BtnReset
                Call DoReset()
            Case e.Item Is BtnSave
                ' Assigning QueryString copies the clone back and clears IsChanged. ClickedSave is
                ' raised afterwards, so listeners already see the committed text.
                QueryString = QueryStringClone
                RaiseEvent ClickedSave(Me, EventArgs.Empty)
                IsChanged = False
        End Select

    End Sub

    Public Sub DoTest()
        Call ValidateChildren()
        Dim Helper As New QueryExecuteHelper

        Helper.ConnectionString = ConnectionString
        Helper.SqlQueryXml = QueryStringClone
        Dim ds = Helper.DoExecute(Of RsTable)()
        ' A Nothing result from the helper shows no window.
        If ds IsNot Nothing Then
            Call Dx.Forms.fShowDataEndUser.DoShowDataSource(Me, ds)
        End If
    End Sub

    Private Sub DoRefresh()

        For Each ctl In {txtQueryStringClone}
            ' Relies on the binding created in the first-run handler being the control's first
            ' binding.
            With ctl.DataBindings(0)
                .ReadValue()
            End With
        Next

    End Sub


    Private Sub DoEdit()
        Call ValidateChildren()
        Dim s1 = Me.DoEditDxQueryXml(Me, QueryStringClone)
        ' An empty result from the editor is treated as a cancel and leaves the copy untouched.
        If s1 <> "" Then
            QueryStringClone = s1
        End If
    End Sub

    Private Function DoEditDxQueryXml(ByVal Owner As IWin32Window, ByVal DxQueryXml As String) As String

        Return FktSqlQuery.DoEditQuery(Owner, ConnectionString, "Test", DxQueryXml)
    End Function

    Private Sub DoDelete()
        Call ValidateChildren()
        ' Clearing a non-empty copy sets IsChanged through the QueryStringClone setter.
        QueryStringClone = ""
    End Sub
    Private Sub DoReset()
        Call ValidateChildren()
        QueryStringClone = QueryString
        IsChanged = False
    End Sub
    Private Sub DbProviderName_EnabledChanged(sender As Object, e As EventArgs)
        DoEnablen()
    End Sub
    Private Sub DoEnablen()
        ' All bar items become enabled only while ConnectionString is non-empty.
        Call FktBars.Enablen(ConnectionString <> "", BarManager1.Items.ToArray)
    End Sub

    Private Sub DoIsChanged()
        ' Reads the field directly, so this can run before any property change has happened.
        BtnSave.Enabled = _IsChanged
        BtnReset.Enabled = _IsChanged
    End Sub

    Private Sub Me_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        ' Becoming visible refreshes the button states and the editor's read-only state.
        If Me.Visible = True Then
            DoIsChanged()
            DoSetReadOnly()
        End If

    End Sub

    Private Sub DoSetReadOnly()
        ' The text is editable only while BtnEdit is checked.
        txtQueryStringClone.Properties.ReadOnly = Not (Me.BtnEdit.Checked)
    End Sub


End Class
End Namespace
