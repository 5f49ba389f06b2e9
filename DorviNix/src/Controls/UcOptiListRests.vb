' A user control that lists rests in a DevExpress grid, taken either from a Package or from the
' Project depending on RestSource, with a nav-bar lookup that filters rows by IsWaste. On first
' handle creation InitView builds the columns and nav bar and binds the lookup to the Options
' instance, and on first load and on every refresh GetRests supplies a new list. Changes to
' Options.TypWaste, the grid becoming visible, and each refresh all go through DoSetFilter, which
' queues the filter work on the grid's thread with BeginInvoke.
Imports System.ComponentModel
Imports RensaBex
Imports RensaBex.OptiObjects
Imports DorviNix.Wrapper
Imports DorraLor.En
Imports DorraLor.Helpers
Imports DorraLor.Dx.Controls.Base
Imports DorraLor.Dx.FktBarItems
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraBars
Imports DorraLor.Extensions
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports DorraLor.Extensions.ExtensionsGridView
Imports DorraLor.Dx
Imports DorviNix.Helpers.RestWrapperHelper
Imports RensaBex.OptiObjects.IOptiObject

Namespace Controls
Partial Public Class UcOptiListRests
    Inherits Base.UcBaseProject

#Region "enums"
    Public Enum RestSourceEnum
        Package
        Result
    End Enum
#End Region

#Region "Subklassen"
    Public Class Options
        Inherits PropertyChangedBase

        ''' <summary>
        ''' The default IstReststück maps to the filter IsWaste = False in DoSetFilter1, so at first
        ''' only non-waste rows are shown.
        ''' </summary>
        Private _TypWaste As TypWasteEnum = TypWasteEnum.IstReststück
        Property TypWaste As TypWasteEnum
            Get
                Return _TypWaste
            End Get
            Set(value As TypWasteEnum)
                ' Args_PropertyChanged reacts to the change notification for this property by
                ' re-applying the grid filter.
                SetValue(_TypWaste, value, NameOf(TypWaste))
            End Set
        End Property

    End Class
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Args is created before InitializeComponent so that it already exists when InitView later
    ''' binds the filter bar item to it.
    ''' </summary>
    Sub New()
        RestSource = RestSourceEnum.Package
        Args = New Options
        InitializeComponent()
    End Sub
#End Region


#Region "Properties"
    Property RestSource As RestSourceEnum

    Private WithEvents Args As Options
    Private WithEvents Rpi_Abfall As RepositoryItemLookUpEdit

    Private _Package As Package
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Property Package As Package
        Get
            Return _Package
        End Get
        Set(value As Package)
            ' Assigning the same instance again returns early, so CurrentPaintState is only
            ' increased when the Package reference actually changes.
            If _Package Is value Then Exit Property
            _Package = value
            CurrentPaintState += 1
        End Set
    End Property
#End Region

#Region "Methods"

#Region "DefaultSteps"
    Private Sub Me_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
        InitView()
    End Sub


    Private Sub UcOptiListRests_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        GrdResultDetailRests.DataSource = GetRests()
    End Sub


    Private Sub InitView()
        Dim cols = PopulateGridColumnsFromColumnInfos(Of RestWrapper)(GvResultDetailRests, Nothing, Nothing)
        With GvResultDetailRests
            .Init_Allow(False, False, NewItemRowPosition.None, True, False)
        End With


        '############# Nav-Bar erstellen
        '---------HolePos
        NavResultDetailRests.Control = GvResultDetailRests
        ' The returned position is where the waste-type filter item is inserted in the nav bar.
        Dim holePos As Integer = NavResultDetailRests._Hole_POS_Text()
        ''''Typ Waste
        CreateRpiAbfall()
        ' The initial EditValue matches the default of Options.TypWaste, so the editor shows the
        ' same value the filter uses at start.
        Dim bie_TypWaste As BarEditItem = New BarEditItem With {.Edit = Rpi_Abfall, .EditValue = TypWasteEnum.IstReststück, .EditWidth = 85}
        NavResultDetailRests._Add_BarItem(bie_TypWaste, "TypWaste", "Filter:", holePos, True, My.Resources.Funnel_16, BarItemPaintStyle.CaptionGlyph, "", EnablenWie.Immer, Nothing, Nothing)
        FktBarItems.BindBarEditItemToDataSource(bie_TypWaste, Args)
    End Sub

    Protected Overrides Sub DoRefreshReal()
        MyBase.DoRefreshReal()
        GrdResultDetailRests.DataSource = GetRests()
        DoSetFilter()
    End Sub
#End Region

#Region "Uc-Spezifische-Methoden"

    Private Sub CreateRpiAbfall()
        Rpi_Abfall = New RepositoryItemLookUpEdit
        With New ComboValueList_Enum(Of TypWasteEnum)(False, TypEnumInLookUp.Standard)
            .To_RepositoryItemLookUpEdit(Rpi_Abfall, DevExpress.Utils.DefaultBoolean.[False])
        End With
    End Sub

    Private Sub Rpi_Abfall_EditValueChanged(sender As Object, e As EventArgs) Handles Rpi_Abfall.EditValueChanged
    End Sub

    Private Sub GrdResultDetailRests_VisibleChanged(sender As Object, e As EventArgs) Handles GrdResultDetailRests.VisibleChanged
        ' Filtering is skipped while the grid is hidden; when it becomes visible again, this
        ' handler applies the current filter.
        If Not GrdResultDetailRests.Visible Then Exit Sub
        DoSetFilter()
    End Sub

    Private Sub DoSetFilter()
        ' The work is queued rather than run at once, so it can be requested from property-change
        ' and refresh paths and still runs on the grid's thread.
        GrdResultDetailRests.BeginInvoke(Sub() DoSetFilter1())
    End Sub

    Private Sub DoSetFilter1()
        ' Each guard leaves the existing filter untouched: a hidden grid, no data source, or no
        ' IsWaste column.
        If Not GrdResultDetailRests.Visible Then Exit Sub
        If GvResultDetailRests.DataSource Is Nothing Then Exit Sub

        Dim colName As String = NameOf(RestWrapper.IsWaste)
        If GvResultDetailRests.Columns.ColumnByFieldName(colName) Is Nothing Then Exit Sub
        Dim FtNew As ColumnFilterInfo = Nothing

        Const columnName = NameOf(RestWrapper.IsWaste)
        Dim dataSource = GvResultDetailRests.DataSource
        Dim props = ListBindingHelper.GetListItemProperties(dataSource)
        Dim Prd = props(columnName)
        If Prd Is Nothing Then Stop

        ' Alle clears the filter, Reststück keeps rows with IsWaste = True, and IstReststück keeps
        ' rows with IsWaste = False; any value not listed here leaves FtNew as Nothing.
        Select Case Args.TypWaste
            Case TypWasteEnum.Alle
                FtNew = ColumnFilterInfo.Empty
            Case TypWasteEnum.Reststück
                FtNew = New ColumnFilterInfo($"{colName} = True")
            Case TypWasteEnum.IstReststück
                FtNew = New ColumnFilterInfo($"{colName} = False")
        End Select

        GvResultDetailRests.Columns(colName).FilterInfo = FtNew
    End Sub

#End Region

#Region "Events"
    Private Sub Me_VisibleFirstRuntimeAfter(Sender As ucBaseDx, e As EventArgs) Handles MyBase.VisibleFirstRuntimeAfter
    End Sub

    Private Sub Args_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles Args.PropertyChanged
        DoSetFilter()
    End Sub

#End Region

#Region "mapped Routines"
    Private Sub Me_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles Me.PropertyChanged
        Select Case e.PropertyName
            Case NameOf(Project)
                ' A change of Project only marks the control as pending; the list itself is
                ' rebuilt on the next refresh.
                IsPending = True
        End Select
    End Sub

    ''' <summary>
    ''' A new wrapper list is built on every call, and any RestSource other than the two listed
    ''' cases returns Nothing, which DoSetFilter1 then skips.
    ''' </summary>
    Private Function GetRests() As RestWrapperList
        Select Case RestSource
            Case RestSourceEnum.Package
                Return New RestWrapperList(Package)
            Case RestSourceEnum.Result
                Return New RestWrapperList(Project)
        End Select
        Return Nothing
    End Function

#End Region
#End Region

End Class
End Namespace
