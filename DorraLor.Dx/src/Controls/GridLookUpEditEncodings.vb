' Provides a grid lookup editor that lists the text encodings available to the runtime. Its
' repository item fills itself on construction: it wraps each EncodingInfo from
' Encoding.GetEncodings once, binds the combined text for display and the encoding name as the
' value, and adds read-only Name, DisplayName and CodePage columns. The popup view always shows
' the find panel and an auto-filter row. Static constructors register the editor type under
' "GridLookUpEditEncodings", so the editor and its repository item are paired by that name.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.Data
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Dx.Helpers
Imports DorraLor.Extensions
Imports System.ComponentModel
Imports System.Text
Imports DevExpress.Xpo.SchemaUpdater


Namespace Controls

<ToolboxItem(True), ToolboxBitmap(GetType(DevExpress.XtraEditors.GridLookUpEdit))>
Public Class GridLookUpEditEncodings
    Inherits DevExpress.XtraEditors.GridLookUpEdit


    Public Sub New()
        MyBase.New()
    End Sub

    Shared Sub New()
        ' The shared constructor ensures registration before the base looks up the repository item
        ' type by EditorTypeName.
        RepositoryItemGridLookUpEditEncodings.RegisterGridLookUpEditEncodings()
    End Sub

    Public Overrides ReadOnly Property EditorTypeName() As String
        Get
            Return "GridLookUpEditEncodings"
        End Get
    End Property

    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content)>
    Public Shadows ReadOnly Property Properties() As RepositoryItemGridLookUpEditEncodings
        Get
            Return TryCast(MyBase.Properties, RepositoryItemGridLookUpEditEncodings)
        End Get
    End Property

End Class

''' <summary>
''' The UserRepositoryItem attribute names the static registration method.
''' </summary>
<UserRepositoryItem("RegisterGridLookUpEditEncodings")> Public Class RepositoryItemGridLookUpEditEncodings
    Inherits DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit


    Shared Sub New()
        RegisterGridLookUpEditEncodings()
    End Sub


    ''' <summary>
    ''' This flag stops DoSetDataSource from reloading the list. Since DoSetDataSource is public,
    ''' later calls keep the first list.
    ''' </summary>
    Private HasDaten As Boolean = False

    Public Overrides ReadOnly Property EditorTypeName() As String
        Get
            Return "GridLookUpEditEncodings"
        End Get
    End Property

    Public Sub New()

        MyBase.new()

        ' The data source is set before the columns and popup settings. After that, the layout
        ' saver is attached with the key GridLookUpEncodingInfos.
        DoSetDataSource()
        DoSetColumns()
        DoSetMyProps()

        Dim LS As New LayoutSaverRepositoryItemGridLookUpEdit(Me, $"GridLookUpEncodingInfos", "")


    End Sub

    Public Shared Sub RegisterGridLookUpEditEncodings()
        ' Pairs the editor with the grid lookup view info, a button-edit painter and popup
        ' accessibility.
        EditorRegistrationInfo.Default.Editors.Add(New EditorClassInfo("GridLookUpEditEncodings", GetType(GridLookUpEditEncodings), GetType(RepositoryItemGridLookUpEditEncodings), GetType(GridLookUpEditBaseViewInfo), New ButtonEditPainter(), True, EditImageIndexes.ButtonEdit, GetType(DevExpress.Accessibility.PopupEditAccessible)))
    End Sub

    Protected Overrides Function CreateGrid() As GridControl
        Return New GridControl()
    End Function

    Protected Overrides Function CreateViewInstance() As DevExpress.XtraGrid.Views.Base.ColumnView
        Dim View = New GridView
        ' Users can narrow the long encoding list through the filter row or the always-visible
        ' find panel.
        View.OptionsView.ShowAutoFilterRow = True
        View.OptionsFind.AlwaysVisible = True
        Return View
    End Function

    Private Sub DoSetMyProps()
        Me.PopupFormSize = New Size(300, 400)
        Me.BestFitMode = BestFitMode.BestFit
        ' With the text editor hidden, a value can only be chosen from the popup grid.
        Me.TextEditStyle = TextEditStyles.HideTextEditor
    End Sub

    Public Sub DoSetDataSource()
        ' In design mode no list is loaded, so the designer shows an empty grid.
        If (Not Me.DesignMode) Then
            If Not Me.HasDaten Then

                Dim Wrappers As New List(Of EcodingWrapper)

                Dim Encoding_List As EncodingInfo() = Encoding.GetEncodings()


                For Each EncodingInfoIt In Encoding_List
                    Wrappers.Add(New EcodingWrapper(EncodingInfoIt))
                Next

                Me.DataSource = Wrappers
                ' The shown text takes the form Name (DisplayName-CodePage), for example "utf-8
                ' (Unicode (UTF-8)-65001)".
                Me.DisplayMember = NameOf(EcodingWrapper.DisplayMember)
                ' The edit value is the encoding name string, not the EncodingInfo object.
                ' Encoding.GetEncoding can turn it back into an encoding.
                Me.ValueMember = NameOf(EcodingWrapper.Name)
                Me.HasDaten = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' Exposes EncodingInfo through read-only properties, so the grid can bind columns and the
    ''' display and value members by name.
    ''' </summary>
    <Serializable>
    Public Class EcodingWrapper
        Public EncodingInfo As EncodingInfo

        Public Sub New(EncodingInfo As EncodingInfo)
            Me.EncodingInfo = EncodingInfo
        End Sub

        Public ReadOnly Property CodePage As Integer
            Get
                Return EncodingInfo.CodePage
            End Get
        End Property

        Public ReadOnly Property DisplayName As String
            Get
                Return EncodingInfo.DisplayName
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return EncodingInfo.Name
            End Get
        End Property

        Public ReadOnly Property DisplayMember As String
            Get
                Return $"{Name} ({DisplayName}-{CodePage})"
            End Get
        End Property

    End Class

    Public Sub DoSetColumns()
        ' The default view is the GridView returned by CreateViewInstance, which makes this cast
        ' hold.
        Dim GridView = CType(Me.Grid.DefaultView, GridView)

        GridView.Add_Column(NameOf(EcodingWrapper.Name), Nothing, "", False, "", -1, Nothing, Nothing, "")
        GridView.Add_Column(NameOf(EcodingWrapper.DisplayName), Nothing, "", False, "", -1, Nothing, Nothing, "")
        GridView.Add_Column(NameOf(EcodingWrapper.CodePage), Nothing, "", False, "", -1, Nothing, Nothing, "")


        ' Rows are only for selection, so cells cannot be edited.
        GridView.OptionsBehavior.ReadOnly = True
    End Sub


End Class
End Namespace
