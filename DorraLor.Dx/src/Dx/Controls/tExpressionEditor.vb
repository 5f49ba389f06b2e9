' Hosts an expression editor inside this control and reports its Ok and Cancel buttons as a single
' ButtonClick event carrying the current expression. The constructor creates the editor control
' and its context, so Expression can be read and written right away. The view and the column list
' are built only at the first handle creation, from ColumnInfos converted to DevExpress ColumnInfo
' objects.
Imports System.ComponentModel
Imports DevExpress.Data.Controls.ExpressionEditor
Imports DevExpress.DataAccess.UI.ExpressionEditor

Namespace Dx.Controls
Public Class tExpressionEditor

    Private _ExpressionEditorControl As ExpressionEditorControl

    ''' <summary>
    ''' Hidden from the designer and from code serialization because the instance is created in
    ''' code, not by the designer.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ExpressionEditorControl As ExpressionEditorControl
        Get
            Return _ExpressionEditorControl
        End Get
        Private Set(value As ExpressionEditorControl)
            _ExpressionEditorControl = value
        End Set
    End Property

    ''' <summary>
    ''' Declared WithEvents so the Ok and Cancel handlers below attach to whatever view is assigned
    ''' through View.
    ''' </summary>
    Private WithEvents _View As ExpressionEditorView

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property View As ExpressionEditorView
        Get
            Return _View
        End Get
        Private Set(value As ExpressionEditorView)
            _View = value
        End Set
    End Property

    Public Event ButtonClick As EventHandler(Of ButtonClickEventArgs)

    Public Property Expression As String
        Get
            Return ExpressionEditorControl.Expression
        End Get
        Set(value As String)
            ExpressionEditorControl.Expression = value
        End Set
    End Property

    ''' <summary>
    ''' Entries are copied into the editor context only at the first handle creation, and the editor
    ''' does not see changes made after that.
    ''' </summary>
    Public Property ColumnInfos As ExprColumnInfoLst = New ExprColumnInfoLst

    Public Sub New()
        InitializeComponent()
        InitContent()
    End Sub

    Private Sub tExpressionEditor_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        ' A recreated handle finds View already set and returns, so the columns are not added a
        ' second time.
        If View IsNot Nothing Then Return
        ' The columns are read at the first handle creation, not in the constructor, so callers can set
        ' ColumnInfos after construction.
        ExpressionEditorControl.Context.Columns.AddRange(ColumnInfos.ToDxColumnInfos())
        InitView()
    End Sub

    Private Sub InitContent()
        ExpressionEditorControl = New ExpressionEditorControl
        ExpressionEditorControl.Context = ExpressionEditorContextHelperUI.CreateContext
    End Sub

    Private Sub InitView()
        View = New ExpressionEditorView(ExpressionEditorControl.LookAndFeel, ExpressionEditorControl)
        View.Dock = DockStyle.Fill
        ' WinForms allows a form to be added to another control's Controls collection only after
        ' it stops being top-level.
        View.TopLevel = False
        View.FormBorderStyle = FormBorderStyle.None
        Controls.Add(View)
        View.Visible = True
    End Sub

#Region "OnEvents"
    ''' <summary>
    ''' Expression is read at the moment of the click, so the event args hold the text as it stood
    ''' when the user confirmed or cancelled.
    ''' </summary>
    Private Sub OnButtonClick(Button As ButtonEnum)
        RaiseEvent ButtonClick(Me, New ButtonClickEventArgs(Button, Expression))
    End Sub
#End Region

#Region "Events"
    Private Sub View_Ok(sender As Object, e As EventArgs) Handles _View.Ok
        OnButtonClick(ButtonEnum.Ok)
    End Sub

    Private Sub View_Cancel(sender As Object, e As EventArgs) Handles _View.Cancel
        OnButtonClick(ButtonEnum.Cancel)
    End Sub
#End Region

    <Serializable>
    Public Class ExprColumnInfoLst
        Inherits List(Of ExprColumnInfo)

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Note the argument order Category, Name, Type, Description. The created entry is returned
        ''' so callers can adjust it further.
        ''' </summary>
        Public Function Add(ByVal Category As String, ByVal Name As String, ByVal Type As Type, Description As String) As tExpressionEditor.ExprColumnInfo
            Dim ExprColumnInfo As New tExpressionEditor.ExprColumnInfo(Category, Name, Type, Description)
            MyBase.Add(ExprColumnInfo)
            Return ExprColumnInfo
        End Function

        ''' <summary>
        ''' Builds a new list with one DevExpress ColumnInfo per entry, in list order, and an empty
        ''' list yields an empty result.
        ''' </summary>
        Friend Function ToDxColumnInfos() As List(Of ColumnInfo)
            Dim ColumnInfos As New List(Of ColumnInfo)
            ForEach(Sub(x) ColumnInfos.Add(x.ToDxColumnInfo))
            Return ColumnInfos
        End Function
    End Class

    <Serializable>
    Public Class ExprColumnInfo
        Public Property Type As Type
        Public Property Name As String
        Public Property Description As String
        Public Property Category As String

        Public Sub New(ByVal Category As String, ByVal Name As String, ByVal Type As Type, Description As String)
            Me.Type = Type
            Me.Name = Name
            Me.Description = Description
            Me.Category = Category
        End Sub

        Friend Function ToDxColumnInfo() As ColumnInfo
            Dim ColumnInfo As New ColumnInfo
            ColumnInfo.Category = Category
            ColumnInfo.Type = Type
            ColumnInfo.Name = Name
            ColumnInfo.Description = Description
            Return ColumnInfo
        End Function
    End Class

    Public Enum ButtonEnum
        Ok
        Cancel
    End Enum

    Public Class ButtonClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Button As ButtonEnum
        Public ReadOnly Property Expression As String

        ''' <summary>
        ''' Friend, so only this assembly raises these args, and Expression is a fixed copy taken
        ''' when the button was clicked.
        ''' </summary>
        Friend Sub New(ByVal Button As ButtonEnum, Expression As String)
            Me.Button = Button
            Me.Expression = Expression
        End Sub
    End Class

End Class
End Namespace
