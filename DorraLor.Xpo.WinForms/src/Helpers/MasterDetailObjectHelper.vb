' Binds one detail grid to a single master object set from code rather than from a master grid.
' Setting MasterRow stores the object in MasterValueIsPending, whose MustHandleChanged event calls
' SetDataDetailReal. That method refilters the detail collection by the master key field, reloads
' it, then locks or unlocks the grid and navbar depending on whether a master is present. Objects
' added to the detail collection get their master reference set to the pending master.
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DorraLor.Dx.Controls.Grid
Imports DorraLor.Dx.Controls.NavBar
Imports DorraLor.WinForms.Helpers
Imports DorraLor.Interfaces
Imports DorraLor.Extensions

Namespace Helpers


    Public Class MasterDetailObjectHelper(Of tMasterObject As XPBaseObject, tDetailObject As XPBaseObject)

        Private _ViewInfos As PropsView
        Private ReadOnly Property ViewInfos As PropsView
            Get
                If _ViewInfos Is Nothing Then _ViewInfos = New PropsView(DetailView)
                Return _ViewInfos
            End Get
        End Property

        Private _MasterObject As tMasterObject
        ''' <summary>
        ''' Reads and writes go straight to MasterValueIsPending, so the getter returns what was
        ''' last set even before the reload has run.
        ''' </summary>
        Public Property MasterRow As tMasterObject
            Get
                Return MasterValueIsPending.Value
            End Get
            Set(value As tMasterObject)
                MasterValueIsPending.Value = value
            End Set
        End Property

        Private WithEvents MasterValueIsPending As ValueIsPendingInControlHelper

        Private WithEvents DetailDataSource As XPBaseCollection
        Private DetailView As TView
        Private NavBar As TNavBar
        Private CriteriaOperatorImmer As CriteriaOperator = Nothing
        Private MasterKeyFieldname As String = ""

        Sub New(ByVal DetailView As TView, ByVal DetailDataSource As XPCollection(Of tDetailObject), ByVal MasterKeyFieldname As String, ByVal NavBar As TNavBar)
            MyBase.New()

            ' Tied to the detail grid control; its MustHandleChanged event drives every reload.
            Me.MasterValueIsPending = New ValueIsPendingInControlHelper(DetailView.GridControl)

            Me.DetailView = DetailView
            Me.DetailDataSource = DetailDataSource
            Me.NavBar = NavBar
            Me.MasterKeyFieldname = MasterKeyFieldname

        End Sub

        ''' <summary>
        ''' Stamps each object about to be added with the pending master under MasterKeyFieldname;
        ''' skipped when that name is empty.
        ''' </summary>
        Private Sub DataSource_CollectionChanged(sender As Object, e As XPCollectionChangedEventArgs) Handles DetailDataSource.CollectionChanged
            If MasterKeyFieldname = "" Then Exit Sub
            Select Case e.CollectionChangedType
                Case DevExpress.Xpo.XPCollectionChangedType.BeforeRemove
                Case DevExpress.Xpo.XPCollectionChangedType.BeforeAdd
                    Dim xObj As DevExpress.Xpo.XPBaseObject
                    xObj = TryCast(e.ChangedObject, DevExpress.Xpo.XPBaseObject)
                    If xObj IsNot Nothing Then
                        xObj.SetMemberValue(MasterKeyFieldname, MasterValueIsPending.Value)
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Calls the reload directly, not through TrySub as MasterDetailHelper does.
        ''' </summary>
        Private Sub MasterValueIsPending_MustHandleChanged(sender As Object, e As System.EventArgs) Handles MasterValueIsPending.MustHandleChanged
            SetDataDetailReal()
        End Sub

        Public Sub SetDataDetailReal()
            Dim MasterValue As DevExpress.Xpo.XPBaseObject = MasterValueIsPending.Value

            ' With no master the filter compares with Integer.MinValue instead of being removed.
            Dim iID As Integer = Integer.MinValue
            If MasterValue IsNot Nothing Then
                iID = MasterValue.GetKeyFieldValue
            End If

            Dim bo As BinaryOperator
            bo = New BinaryOperator(MasterKeyFieldname, iID, BinaryOperatorType.Equal)

            ' E.g. master key 7 filters to [MasterKeyFieldname] = 7 before Reload refetches.
            DetailDataSource.Criteria = Combine(CriteriaOperatorImmer, bo)
            DetailDataSource.Reload()

            Dim IstMaster_Voll_ausgefühlt As Boolean
            IstMaster_Voll_ausgefühlt = MasterValueIsPending.Value IsNot Nothing

            If NavBar IsNot Nothing Then
                Dim vAllowCrudOnDetail As INavigation = DetailView
                If Not IstMaster_Voll_ausgefühlt Then
                    vAllowCrudOnDetail = New NoNavHelper
                End If
                NavBar.ButtonsToSetEnable.SetEnable(vAllowCrudOnDetail)
            End If
            ' First access creates the PropsView snapshot, just before this call may switch the
            ' grid to read-only.
            ViewInfos.SetReadOnly(Not IstMaster_Voll_ausgefühlt)

        End Sub

    End Class


End Namespace
