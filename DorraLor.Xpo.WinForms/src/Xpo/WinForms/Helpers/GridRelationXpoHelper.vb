' Sets up a DevExpress GridControl to show an XPO class as a master view with nested detail
' levels. The constructor first sets the master-detail options in InitGrid, then initialises the
' main view's columns. InitLevelTree then walks the class's association collections recursively.
' For each one it adds a level node, a new TView named after the member, and initialises that
' view. Each view goes through InitView, where the optional Sub_InitView callback can take over.
' The callback can also run the default through InitArgs.DoStandard; otherwise InitViewCall
' applies the default.
Imports DorraLor.Extensions
Imports DevExpress.XtraGrid
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Metadata
Imports DorraLor.Attr.Daten
Imports DorraLor.Dx.Controls.Grid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DorraLor.Dx
Imports DorraLor.Dx.FktColumnInfoGridView

Namespace Xpo.WinForms.Helpers
    ''' <summary>
    ''' Passes T as the main view's row type, so callers need not pass a Type.
    ''' </summary>
    Public Class GridRelationXpoHelper(Of T As XPBaseObject)
        Inherits GridRelationXpoHelper

        Public Sub New(GridControl As GridControl, Sub_InitView As Action(Of InitArgs))
            MyBase.New(GridControl, GetType(T), Sub_InitView)
        End Sub

    End Class
#Region "Helper"
    Public Class GridRelationXpoHelper

        ''' <summary>
        ''' Pairs a view with the XPO class whose members become its columns.
        ''' </summary>
        Public Class ViewAndRowType

            Public ReadOnly Property GridView As GridView
            Public ReadOnly Property RowType As Type

            Friend Sub New(GridView As GridView, RowType As Type)
                Me.GridView = GridView
                Me.RowType = RowType
            End Sub

        End Class

        ''' <summary>
        ''' The callback receives this object. If it leaves Handled False, InitView runs the default
        ''' InitViewCall after the callback returns.
        ''' </summary>
        Public Class InitArgs
            Inherits ViewAndRowType

            Public Property Handled As Boolean = False
            Private Sub_InitView As Action(Of InitArgs)
            Friend Sub New(GridView As GridView, RowType As Type, Sub_InitView As Action(Of InitArgs))
                MyBase.New(GridView, RowType)
                Me.Sub_InitView = Sub_InitView
            End Sub

            ''' <summary>
            ''' Runs the default initialisation at once and sets Handled, so InitView does not run
            ''' it a second time.
            ''' </summary>
            Public Sub DoStandard()
                Sub_InitView(Me)
                Handled = True
            End Sub

        End Class

        Private WithEvents GridControl As GridControl
        Private Sub_InitView As Action(Of InitArgs)
        Public Property TypeXpObjectMainView As Type

        ''' <summary>
        ''' For association lists without an AssociationLevelTreeAttribute, this value is resolved
        ''' through ToBoolean with the shared UseOhneAssociationLevelTree as argument. The tree is
        ''' built inside the constructor, so a value assigned to this property afterwards does not
        ''' change the levels already created.
        ''' </summary>
        Public Property ModeUseOhneAssociationLevelTreeAttribute As En.DefaultBoolean = En.DefaultBoolean.Undefined
        Public Shared Property UseOhneAssociationLevelTree As Boolean = True

        ''' <summary>
        ''' The order matters: master-detail options first, then the main view, then the level tree,
        ''' which adds and initialises the detail views.
        ''' </summary>
        Public Sub New(GridControl As GridControl, TypeXpObjectMainView As Type, Sub_InitView As Action(Of InitArgs))
            Me.GridControl = GridControl
            Me.TypeXpObjectMainView = TypeXpObjectMainView
            Me.Sub_InitView = Sub_InitView
            InitGrid()
            InitView((New ViewAndRowType(DirectCast(GridControl.MainView, GridView), TypeXpObjectMainView)))
            InitLevelTree(Me.GridControl, Me.GridControl.LevelTree.Nodes, TypeXpObjectMainView)
        End Sub

        ''' <summary>
        ''' This is set only when the outermost InitLevelTree call finishes, so the recursive calls
        ''' made while building pass this check.
        ''' </summary>
        Private IsInited As Boolean = False

        Private Sub InitGrid()
            'SetPosition Funktionieren bei ShowOnlyPredefinedDetails=False
            'Wenn Grid.ShowOnlyPredefinedDetails=True gesetzt wird, so werden in LevelTreeNode hinzugefügte LevelTreeNodes "verworfen"!
            Me.GridControl.ShowOnlyPredefinedDetails = False

            ' DirectCast throws if the main view is not a GridView.
            Dim GridView = DirectCast(GridControl.MainView, GridView)
            GridView.OptionsDetail.AllowExpandEmptyDetails = True
            GridView.OptionsDetail.EnableMasterViewMode = True
            GridView.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
            GridView.OptionsView.ShowDetailButtons = True
            GridView.OptionsDetail.DetailMode = DevExpress.XtraGrid.Views.Grid.DetailMode.Embedded
            GridView.DetailVerticalIndent = 3
            GridView.OptionsDetail.ShowEmbeddedDetailIndent = DevExpress.Utils.DefaultBoolean.False
        End Sub

        Private Sub InitLevelTree(GridControl As GridControl, Nodes As GridLevelNodeCollection, XpoRowType As Type)
            If IsInited Then
                Exit Sub
            End If

            ' Every call, including recursive ones, sets this to True, which leaves the grid
            ' showing only the details that have level nodes added below.
            Me.GridControl.ShowOnlyPredefinedDetails = True

            ' Metadata comes from the default session's dictionary, not from the session of any
            ' bound data.
            Dim ClassInfo = Session.DefaultSession.GetClassInfo(XpoRowType)
            Dim MembersToUse = HoleMemberInfosToUse(ClassInfo)
            'Nur die Collections werden verwendet
            For Each PropXp In MembersToUse
                Dim AssociationAtt = PropXp.Attributes.FindFirstOfT(Of AssociationAttribute)()

                Dim NewView As New TView()

                NewView.Name = String.Format("tView_For_{0}", PropXp.Name)
                Dim NewNode As New GridLevelNode

                NewNode.LevelTemplate = NewView
                ' The grid links a level to the collection property whose name equals
                ' RelationName, so this must be the member name.
                NewNode.RelationName = PropXp.Name

                Nodes.Add(NewNode)
                GridControl.ViewCollection.Add(NewView)

                'Nachladen für diese
                Dim ClassInfoNext = PropXp.CollectionElementType
                Dim TypeNext = ClassInfoNext.ClassType

                ' Each detail view is initialised before its own children are added, so parents
                ' are always set up before the levels beneath them.
                InitView(New ViewAndRowType(NewView, TypeNext))

                'Weiter gehts
                InitLevelTree(GridControl, NewNode.Nodes, ClassInfoNext.ClassType)
            Next

            ' Only the outer call works on the grid's root node collection; recursive calls add to
            ' a child node's collection.
            If Nodes Is Me.GridControl.LevelTree.Nodes Then
                IsInited = True
            End If
        End Sub

        ''' <summary>
        ''' Starts from AssociationListProperties. For each entry, a present
        ''' AssociationLevelTreeAttribute decides through ShowInLevelTree; otherwise the instance
        ''' mode and the shared flag decide. Example: an attribute with ShowInLevelTree False
        ''' excludes the member, whatever the shared flag says.
        ''' </summary>
        Private Function HoleMemberInfosToUse(ClassInfo As XPClassInfo) As List(Of XPMemberInfo)
            Dim Ergebnis = New List(Of XPMemberInfo)
            For Each M As XPMemberInfo In ClassInfo.AssociationListProperties
                If M.IsAssociationList Then
                    Dim Ok = Me.ModeUseOhneAssociationLevelTreeAttribute.ToBoolean(UseOhneAssociationLevelTree)
                    Dim Att = M.Attributes.OfType(Of AssociationLevelTreeAttribute).FirstOrDefault
                    If Att IsNot Nothing Then
                        Ok = Att.ShowInLevelTree
                    End If
                    If Ok Then
                        Ergebnis.Add(M)
                    End If
                End If
            Next
            Return Ergebnis
        End Function

        ''' <summary>
        ''' InitView kann mehrfach aufgerufen werden, wenn der Nutzer die Rechte ändert etc
        ''' Es kann dann als erneute Initialisierung durchgeführt werden.
        ''' </summary>
        ''' <param name="ViewAndRowType"></param>
        Private Sub InitView(ViewAndRowType As ViewAndRowType)
            If Me.Sub_InitView IsNot Nothing Then
                Dim ArgsExtern As New InitArgs(ViewAndRowType.GridView, ViewAndRowType.RowType, AddressOf InitViewCall)
                Sub_InitView(ArgsExtern)

                If ArgsExtern.Handled Then
                    Exit Sub
                End If
            End If

            InitViewCall(ViewAndRowType)
        End Sub

        Private Sub InitViewCall(Args As ViewAndRowType)
            ' Columns are generated only for a view that has none, so a repeated InitView keeps
            ' existing columns but re-applies the options below.
            If Args.GridView.Columns.Count = 0 Then
                Dim KeyColumnsReadOnly As Collections.Generic.IEnumerable(Of String) = Nothing
                Dim ExcludeProperties As Collections.Generic.IEnumerable(Of String) = Nothing
                Dim Listrück = FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Args.GridView, Args.RowType, KeyColumnsReadOnly, ExcludeProperties)
            End If

            Args.GridView.Init_Allow(True, True, DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom, True, False)
            Args.GridView.OptionsView.ShowGroupPanel = False
            Args.GridView.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.True
        End Sub

    End Class
#End Region

End Namespace
