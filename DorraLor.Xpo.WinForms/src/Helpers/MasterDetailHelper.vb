' Keeps detail grids in step with the focused row of a master grid over XPO collections. A root
' helper wraps the master view, and AddDetail or AddDetailCollection creates child helpers that
' point back through Master and are stored in DetailInfos, so details can be nested. When the
' master's focused row or data source changes, DoMasterChanged passes the focused object to each
' child's MasterValueIsPending, and its MustHandleChanged event starts the actual reload through
' TrySub. A child either refilters its own collection by a foreign-key field (FromUser) or binds a
' collection property of the master object (FromMasterRow). It then locks editing and navigation
' when no master row is present, using PropsView to restore the grid's original options
' afterwards.
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports DorraLor.Dx.Controls.Grid
Imports DorraLor.Dx.Controls.NavBar
Imports DorraLor.WinForms.Helpers
Imports DorraLor.Interfaces
Imports DorraLor.Extensions
Imports DevExpress.XtraGrid.Views.Grid

Namespace Helpers

    Public Class MasterDetailHelper

        Private _ViewInfos As PropsView
        ''' <summary>
        ''' Created on first use, and the grid options it snapshots at that moment are what
        ''' SetReadOnly(False) later restores.
        ''' </summary>
        Private ReadOnly Property ViewInfos As PropsView
            Get
                If _ViewInfos Is Nothing Then _ViewInfos = New PropsView(View)
                Return _ViewInfos
            End Get
        End Property


        ''' <summary>
        ''' Child helpers fed by this one; DoMasterChanged walks them in insertion order.
        ''' </summary>
        Public ReadOnly Property DetailInfos As List(Of MasterDetailHelper) = New List(Of MasterDetailHelper)
        Public WithEvents View As TView
        Public WithEvents DataSource As XPBaseCollection
        Public Property MasterKeyFieldname As String = ""
        Public Property NavBar As TNavBar
        Public ReadOnly Property Master As MasterDetailHelper
        ''' <summary>
        ''' Criteria the collection had at construction; each foreign-key filter is combined with it
        ''' so the base filter is kept.
        ''' </summary>
        Private CriteriaOperatorImmer As CriteriaOperator = Nothing

        Private CollectionFieldnameInMaster As String
        Private ReloadOnShow As Boolean

        ''' <summary>
        ''' Set only by the constructors: None for a root master, FromUser or FromMasterRow for
        ''' details; SetDataDetailReal does nothing for None.
        ''' </summary>
        Public ReadOnly ModeGetCollection As ModeGetCollectionEnum = ModeGetCollectionEnum.None

        Public Enum ModeGetCollectionEnum
            None
            FromUser
            FromMasterRow
        End Enum

        ''' <summary>
        ''' Set only by AddDetail and AddDetailCollection after construction, so a root helper's is
        ''' Nothing and only detail helpers receive MustHandleChanged.
        ''' </summary>
        Private WithEvents MasterValueIsPending As ValueIsPendingInControlHelper

        Sub New(ByVal View As TView, ByVal DataSource As XPBaseCollection)
            MyBase.New()

            Me.View = View
            Me.DataSource = DataSource
            ' Null-conditional because the FromMasterRow constructor passes Nothing as the
            ' collection.
            CriteriaOperatorImmer = DataSource?.Criteria

            Dim x As PropsView
            ' Reads ViewInfos only to force the PropsView snapshot now, before any SetReadOnly
            ' call can alter the grid options it records.
            x = ViewInfos

        End Sub

        ''' <summary>
        ''' FieldnameDetail names the detail object's reference to the master and serves both for
        ''' filtering and for stamping new rows.
        ''' </summary>
        Sub New(ByVal View As TView, ByVal DataSource As XPBaseCollection, ByVal FieldnameDetail As String, ByVal NavBar As TNavBar, ByVal Master As MasterDetailHelper)
            Me.New(View, DataSource)

            Me.MasterKeyFieldname = FieldnameDetail
            Me.NavBar = NavBar
            Me.Master = Master
            ModeGetCollection = ModeGetCollectionEnum.FromUser

        End Sub

        ''' <summary>
        ''' Data comes from a collection property of the master object, so no collection or key
        ''' field is given and MasterKeyFieldname stays empty.
        ''' </summary>
        Sub New(ByVal View As TView, ByVal CollectionFieldnameInMaster As String, ByVal ReloadOnShow As Boolean, ByVal NavBar As TNavBar, ByVal Master As MasterDetailHelper)
            Me.New(View, Nothing)

            Me.CollectionFieldnameInMaster = CollectionFieldnameInMaster
            Me.ReloadOnShow = ReloadOnShow
            Me.NavBar = NavBar
            Me.Master = Master
            ModeGetCollection = ModeGetCollectionEnum.FromMasterRow

        End Sub

        Function AddDetail(ByVal DetailView As TView, ByVal DetailData As XPBaseCollection, ByVal FieldnameDetail As String, ByVal NavBar As TNavBar) As MasterDetailHelper
            Dim x As MasterDetailHelper
            x = New MasterDetailHelper(DetailView, DetailData, FieldnameDetail, NavBar, Me)
            ' Assigned after the child exists so the child's WithEvents handler for
            ' MustHandleChanged is hooked.
            x.MasterValueIsPending = New ValueIsPendingInControlHelper(DetailView.GridControl)
            DetailInfos.Add(x)
            Return x
        End Function

        Function AddDetailCollection(ByVal DetailView As TView, ByVal CollectionFieldnameInMaster As String, ByVal ReloadOnShow As Boolean, ByVal NavBar As TNavBar) As MasterDetailHelper
            Dim x As MasterDetailHelper
            x = New MasterDetailHelper(DetailView, CollectionFieldnameInMaster, ReloadOnShow, NavBar, Me)
            x.MasterValueIsPending = New ValueIsPendingInControlHelper(DetailView.GridControl)
            DetailInfos.Add(x)
            Return x
        End Function

        ''' <summary>
        ''' In FromMasterRow mode MasterKeyFieldname is empty, so this exits at once.
        ''' </summary>
        Private Sub DataSource_CollectionChanged(sender As Object, e As XPCollectionChangedEventArgs) Handles DataSource.CollectionChanged
            If MasterKeyFieldname = "" Then Exit Sub
            Select Case e.CollectionChangedType
                Case DevExpress.Xpo.XPCollectionChangedType.BeforeRemove
                Case DevExpress.Xpo.XPCollectionChangedType.BeforeAdd
                    Dim xObj As DevExpress.Xpo.XPBaseObject
                    xObj = TryCast(e.ChangedObject, DevExpress.Xpo.XPBaseObject)
                    If xObj IsNot Nothing Then
                        ' Each object about to be added gets its master reference set to the
                        ' pending master, linking new detail rows to the current master row, or to
                        ' Nothing if none is focused.
                        xObj.SetMemberValue(MasterKeyFieldname, MasterValueIsPending.Value)
                    End If
            End Select
        End Sub

        Private Sub View_FocusedRowObjectChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowObjectChangedEventArgs) Handles View.FocusedRowObjectChanged
            DoMasterChanged()
        End Sub

        Private Sub View_DataSourceChanged(sender As Object, e As EventArgs) Handles View.DataSourceChanged
            DoMasterChanged()
        End Sub

        ''' <summary>
        ''' A Nothing focused row is passed on too, which puts every detail into read-only mode.
        ''' </summary>
        Sub DoMasterChanged()
            Dim MasterValue As XPBaseObject

            MasterValue = View.GetFocusedRow(Of XPBaseObject)()

            For Each di In DetailInfos
                di.SetDataDetail(MasterValue)
            Next
        End Sub

        ''' <summary>
        ''' Re-reads the master's current focused row; needs Master, so it only works on a detail
        ''' helper.
        ''' </summary>
        Sub SetDataDetail()
            Dim MasterValue As XPBaseObject = Master.View.GetFocusedRow(Of XPBaseObject)
            SetDataDetail(MasterValue)
        End Sub
        Sub SetDataDetail(ByVal MasterValue As XPBaseObject)
            ' Only stores the value; loading happens when MasterValueIsPending raises
            ' MustHandleChanged.
            MasterValueIsPending.Value = MasterValue

        End Sub

        Private Sub MasterValueIsPending_MustHandleChanged(sender As Object, e As System.EventArgs) Handles MasterValueIsPending.MustHandleChanged
            ' Runs the reload through TrySub against the detail grid control rather than calling
            ' it directly.
            TrySub(View.GridControl, AddressOf SetDataDetailReal, True, Nothing)
        End Sub

        Sub SetDataDetailReal()

            Select Case ModeGetCollection
                Case ModeGetCollectionEnum.FromUser
                    SetDataDetailRealFromUser()
                Case ModeGetCollectionEnum.FromMasterRow
                    SetDataDetailRealFromMasterRow()
            End Select

        End Sub

        Sub SetDataDetailRealFromUser()
            Dim MasterValue As DevExpress.Xpo.XPBaseObject = MasterValueIsPending.Value

            ' Without a master the filter still applies, comparing against Integer.MinValue,
            ' instead of being dropped and showing every row.
            Dim iID As Integer = Integer.MinValue
            If MasterValue IsNot Nothing Then
                iID = MasterValue.GetKeyFieldValue
            End If

            Dim bo As BinaryOperator
            bo = New BinaryOperator(MasterKeyFieldname, iID, BinaryOperatorType.Equal)

            ' E.g. master key 42 gives [MasterKeyFieldname] = 42 combined with the base criteria,
            ' and Reload refetches with it.
            DataSource.Criteria = Combine(CriteriaOperatorImmer, bo)
            DataSource.Reload()

            Dim IstMaster_Voll_ausgefühlt As Boolean
            IstMaster_Voll_ausgefühlt = MasterValueIsPending.Value IsNot Nothing

            ' With no master, a NoNavHelper takes the view's place when the navbar buttons are
            ' enabled.
            If NavBar IsNot Nothing Then
                Dim vAllowCrudOnDetail As INavigation = View
                If Not IstMaster_Voll_ausgefühlt Then
                    vAllowCrudOnDetail = New NoNavHelper
                End If
                NavBar.ButtonsToSetEnable.SetEnable(vAllowCrudOnDetail)
            End If
            ' Read-only exactly when no master is pending; otherwise the snapshot options come
            ' back.
            ViewInfos.SetReadOnly(Not IstMaster_Voll_ausgefühlt)

        End Sub

        Sub SetDataDetailRealFromMasterRow()
            Dim MasterValue As DevExpress.Xpo.XPBaseObject = MasterValueIsPending.Value

            Dim IstMaster_Voll_ausgefühlt As Boolean
            IstMaster_Voll_ausgefühlt = MasterValueIsPending.Value IsNot Nothing

            ' Cleared first so a missing master leaves the grid unbound; because DataSource is
            ' WithEvents, reassigning moves the CollectionChanged handler to the new collection.
            DataSource = Nothing
            If IstMaster_Voll_ausgefühlt Then
                DataSource = MasterValue.GetMemberValue(CollectionFieldnameInMaster)
                If ReloadOnShow Then
                    ' With ReloadOnShow the collection is refetched each time a master row is
                    ' shown.
                    DataSource.Reload()
                End If
                ' Removing a row here deletes the object rather than only detaching it from the
                ' master's collection.
                DataSource.DeleteObjectOnRemove = True
            End If
            ViewInfos.GridView.GridControl.DataSource = DataSource

            If NavBar IsNot Nothing Then
                Dim vAllowCrudOnDetail As INavigation = View
                If Not IstMaster_Voll_ausgefühlt Then
                    vAllowCrudOnDetail = New NoNavHelper
                End If
                NavBar.ButtonsToSetEnable.SetEnable(vAllowCrudOnDetail)
            End If
            ViewInfos.SetReadOnly(Not IstMaster_Voll_ausgefühlt)

        End Sub

    End Class

    ''' <summary>
    ''' Snapshot of a grid view's add, delete, edit and new-item-row settings, taken once in the
    ''' constructor.
    ''' </summary>
    Public Class PropsView
        Public GridView As DevExpress.XtraGrid.Views.Grid.GridView

        Public Property AllowAddRows As DevExpress.Utils.DefaultBoolean
        Public Property AllowDeleteRows As DevExpress.Utils.DefaultBoolean
        Public Property Editable As Boolean
        Public Property NewItemRowPosition As NewItemRowPosition

        Sub New(ByVal GridView As DevExpress.XtraGrid.Views.Grid.GridView)
            MyBase.New()

            Me.GridView = GridView
            AssignFrom()
        End Sub

        Sub AssignFrom()
            AllowAddRows = GridView.OptionsBehavior.AllowAddRows
            AllowDeleteRows = GridView.OptionsBehavior.AllowDeleteRows
            Editable = GridView.OptionsBehavior.Editable
            NewItemRowPosition = GridView.OptionsView.NewItemRowPosition
        End Sub

        Sub AssignTo()
            GridView.OptionsBehavior.AllowAddRows = AllowAddRows
            GridView.OptionsBehavior.AllowDeleteRows = AllowDeleteRows
            GridView.OptionsBehavior.Editable = Editable

            GridView.OptionsView.NewItemRowPosition = NewItemRowPosition
        End Sub

        ''' <summary>
        ''' True forces all four options off; False writes back the snapshot, not any defaults.
        ''' </summary>
        Sub SetReadOnly(ByVal [ReadOnly] As Boolean)
            If [ReadOnly] Then
                GridView.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.False
                GridView.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.False
                GridView.OptionsBehavior.Editable = False

                GridView.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.None

            Else
                AssignTo()
            End If
        End Sub

    End Class


End Namespace
