' Captures and restores the layout of DevExpress components (BarManager, DockManager, GridControl,
' LookUpEdit) as serializable PropsToSave objects. Each DoComponentFrom override casts the
' component to its expected type and copies its state into properties. Each DoComponentTo override
' writes that state back. Byte arrays hold layout streams or serialized view settings, and
' per-item lists are matched back to panels or grid views by name. Most restore failures go to
' GlobalEvents.OnException instead of being thrown.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraTreeList
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.Infos
Imports DorraLor.Dx.Helpers
Imports DorraLor.Dx.Infos
Imports DorraLor.En
Imports DorraLor.Extensions
Imports DorraLor.Helpers

Namespace Dx.Components.Infos
  ''' <summary>
  ''' The bar layout is kept only as the bytes written by SaveLayoutToStream.
  ''' </summary>
  <Serializable> Public Class PropsToSaveBarManager
    Inherits PropsToSave
    Property [BLOB] As Byte()

    Protected Overrides Sub DoComponentFrom(ByVal UseComponent As cUseComponent, Component As Component)
      Dim bm As BarManager = CType(Component, BarManager)
      Using ms As New IO.MemoryStream
        bm.SaveLayoutToStream(ms)

        Me.BLOB = ms.ToArray
      End Using
    End Sub
    Protected Overrides Sub DoComponentTo(ByVal UseComponent As cUseComponent, Component As Component)
      Dim bm As BarManager = CType(Component, BarManager)
      ' Without a captured BLOB the bar manager is left as it is; a failing restore is reported,
      ' not thrown.
      If Me.BLOB IsNot Nothing Then
        Try
          Using ms As New IO.MemoryStream(BLOB)
            bm.RestoreLayoutFromStream(ms)
          End Using
        Catch ex As Exception
          Global.DorraLor.GlobalEvents.OnException(Component, ex)
        End Try
      End If
    End Sub
  End Class
  <Serializable> Public Class PropsToSaveDockManager
    Inherits PropsToSave
    ''' <summary>
    ''' Lookup by panel name is a linear scan: the first match wins on duplicate names, and Nothing
    ''' is returned when none matches.
    ''' </summary>
    <Serializable> Public Class CPropsPanels
      Inherits List(Of PropsPanel)

      Default ReadOnly Property ItemByViewName(ByVal DockPanelName As String) As PropsPanel
        Get
          For ind As Integer = 0 To Me.Count - 1
            If Me.Item(ind).DockPanelName = DockPanelName Then
              Return Me.Item(ind)
            End If
          Next ind
          Return Nothing
        End Get
      End Property
    End Class
    ''' <summary>
    ''' Only the panel's size is kept beside the dock layout stream.
    ''' </summary>
    <Serializable> Public Class PropsPanel
      Property DockPanelName As String
      Property Size As System.Drawing.Size

      Friend Sub DoComponentFrom(ByVal DockPanel As DockPanel)
        DockPanelName = DockPanel.Name
        Size = DockPanel.Size
      End Sub
      Friend Sub DoComponentTo(ByVal DockPanel As DockPanel)
        DockPanel.Size = Size
      End Sub
    End Class

    Private mPropsPanels As CPropsPanels
    Public Property PropsPanels As CPropsPanels
      Get
        ' Lazily created, so the getter never returns Nothing, even after a Nothing was set or
        ' deserialized.
        If mPropsPanels Is Nothing Then mPropsPanels = New CPropsPanels
        Return mPropsPanels
      End Get
      Set(value As CPropsPanels)
        mPropsPanels = value
      End Set
    End Property

    Property [BLOB] As Byte()

    Protected Overrides Sub DoComponentFrom(ByVal UseComponent As cUseComponent, Component As Component)
      Dim DockMan As DockManager = CType(Component, DockManager)
      Using ms As New IO.MemoryStream
        ' The whole dock layout goes into BLOB, and panel sizes are recorded separately below.
        DockMan.SaveLayoutToStream(ms)
        BLOB = ms.ToArray
      End Using

      ' Cleared first so repeated captures do not accumulate duplicate entries.
      Me.PropsPanels.Clear()
      For Each dp As DockPanel In DockMan.Panels
        Dim Props As New PropsPanel
        Props.DoComponentFrom(dp)
        Me.PropsPanels.Add(Props)
      Next
    End Sub
    Protected Overrides Sub DoComponentTo(ByVal UseComponent As cUseComponent, Component As Component)
      ' With no BLOB, stored panel sizes are skipped as well.
      If Me.BLOB Is Nothing Then Exit Sub

      Dim DockMan As DockManager = CType(Component, DockManager)
      ' BeginUpdate is paired with EndUpdate in Finally, so the manager leaves update mode even
      ' when restoring throws.
      DockMan.BeginUpdate()
      Try
        Using ms As New IO.MemoryStream(BLOB)
          DockMan.RestoreLayoutFromStream(ms)
        End Using

        ' Sizes are applied after the stream restore, so they override the sizes from the stream;
        ' panels without a stored entry keep the restored size.
        For Each dp As DockPanel In DockMan.Panels
          Dim Props As PropsPanel = Me.PropsPanels.ItemByViewName(dp.Name)
          If Props IsNot Nothing Then
            Props.DoComponentTo(dp)
          End If
        Next
      Catch ex As Exception
        Global.DorraLor.GlobalEvents.OnException(Component, ex)
      Finally
        DockMan.EndUpdate()
      End Try

    End Sub
  End Class
  <Serializable> Public Class PropsToSaveDocumentManager
    Inherits PropsToSave

    Property [BLOB] As Byte()
    Property [CountSaved_Items] As Integer = 0

    Protected Overrides Sub DoComponentFrom(ByVal UseComponent As cUseComponent, Component As Component)

    End Sub
    Protected Overrides Sub DoComponentTo(ByVal UseComponent As cUseComponent, Component As Component)

    End Sub
  End Class
  <Serializable> Public Class CPropsGrid
    Friend Sub DoComponentFrom(ByVal GridControl As GridControl)
    End Sub
    Friend Sub DoComponentTo(ByVal GridControl As GridControl)
    End Sub
  End Class
  ''' <summary>
  ''' Same lookup rules as CPropsPanels: first match by view name, or Nothing.
  ''' </summary>
  <Serializable> Public Class CPropsViews
    Inherits List(Of CPropsView)

    Default ReadOnly Property ItemByViewName(ByVal ViewName As String) As CPropsView
      Get
        For ind As Integer = 0 To Me.Count - 1
          If Me.Item(ind).ViewName = ViewName Then
            Return Me.Item(ind)
          End If
        Next ind
        Return Nothing
      End Get
    End Property

  End Class
  ''' <summary>
  ''' Holds one grid view's layout keyed by its name, with the settings object serialized into BLOB.
  ''' </summary>
  <Serializable> Public Class CPropsView
    Property [ViewName] As String
    Property [BLOB] As Byte()

    Friend Sub DoComponentFrom(ByVal UseComponent As cUseComponent, ByVal BaseView As BaseView)
      Me.ViewName = BaseView.Name
      Dim BaseLayoutPropsView As Object = Nothing
      ' Select Case True takes the first matching case; BandedGridView derives from GridView, so
      ' it must be tested first or banded views would be captured as plain grid views. Any other
      ' view type leaves the settings object Nothing.
      Select Case True
        Case GetType(DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).IsAssignableFrom(BaseView.GetType)
          Dim View = CType(BaseView, DevExpress.XtraGrid.Views.BandedGrid.BandedGridView)
          Dim LayoutPropsView As New CLayoutPropsBandedGridView
          LayoutPropsView.ComponentFrom(UseComponent, View)
          BaseLayoutPropsView = LayoutPropsView
        Case GetType(DevExpress.XtraGrid.Views.Grid.GridView).IsAssignableFrom(BaseView.GetType)
          Dim View = CType(BaseView, DevExpress.XtraGrid.Views.Grid.GridView)
          Dim LayoutPropsView As New CLayoutPropsGridView
          LayoutPropsView.ComponentFrom(UseComponent, View)
          BaseLayoutPropsView = LayoutPropsView
        Case Else
      End Select
      ' Packing follows GlobalSettings.PackLayoutBlobs, which DoComponentTo also passes when
      ' reading the BLOB back.
      Extensions.ExtensionsByteArray.FromSerializableObject(BLOB, BaseLayoutPropsView, AutoLayoutProvider.GlobalSettings.PackLayoutBlobs)
    End Sub
    ''' <summary>
    ''' The settings type is chosen in the same order as during capture; other view types restore
    ''' nothing.
    ''' </summary>
    Friend Sub DoComponentTo(ByVal UseComponent As cUseComponent, ByVal BaseView As BaseView)
      Dim T As Type = Nothing
      Select Case True
        Case GetType(DevExpress.XtraGrid.Views.BandedGrid.BandedGridView).IsAssignableFrom(BaseView.GetType)
          T = GetType(CLayoutPropsBandedGridView)
        Case GetType(DevExpress.XtraGrid.Views.Grid.GridView).IsAssignableFrom(BaseView.GetType)
          T = GetType(CLayoutPropsGridView)
        Case Else
      End Select
      If T IsNot Nothing Then
        ' ThrowIfError makes a bad BLOB throw, and PropsToSaveGridControl.DoComponentTo reports
        ' it; a result that does not cast is skipped.
        Dim BaseLayoutPropsView As CLayoutPropsGridView = TryCast(Extensions.ExtensionsByteArray.ToSerializableObject(BLOB, AutoLayoutProvider.GlobalSettings.PackLayoutBlobs, ModeError.ThrowIfError, T), CLayoutPropsGridView)
        If BaseLayoutPropsView IsNot Nothing Then
          BaseLayoutPropsView.ComponentTo(UseComponent, BaseView)
        End If
      End If
    End Sub
    Private ReadOnly Property GridView(ByVal BaseView As BaseView) As DevExpress.XtraGrid.Views.Grid.GridView
      Get
        Return TryCast(BaseView, DevExpress.XtraGrid.Views.Grid.GridView)
      End Get
    End Property
  End Class
  ''' <summary>
  ''' A grid's layout is stored as one CPropsView per view, found again by view name on restore.
  ''' </summary>
  <Serializable> Public Class PropsToSaveGridControl
    Inherits PropsToSave
    Private mPropsViews As CPropsViews
    Public Property PropsViews As CPropsViews
      Get
        If mPropsViews Is Nothing Then mPropsViews = New CPropsViews
        Return mPropsViews
      End Get
      Set(value As CPropsViews)
        mPropsViews = value
      End Set
    End Property

    Private mPropsGrid As CPropsGrid
    Public Property PropsGrid As CPropsGrid
      Get
        If mPropsGrid Is Nothing Then mPropsGrid = New CPropsGrid
        Return mPropsGrid
      End Get
      Set(value As CPropsGrid)
        mPropsGrid = value
      End Set
    End Property

    Protected Overrides Sub DoComponentFrom(ByVal UseComponent As cUseComponent, Component As Component)
      Dim Grid As GridControl = CType(Component, GridControl)
      Me.PropsGrid.DoComponentFrom(Grid)
      ' Cleared so that only views present at this capture are kept.
      Me.PropsViews.Clear()
      Dim ListOfViews As List(Of BaseView) = GetViewsToSave(Grid)
      For Each v As BaseView In ListOfViews
        Dim PropsView As New CPropsView
        PropsView.DoComponentFrom(UseComponent, v)
        Me.PropsViews.Add(PropsView)
      Next
    End Sub
    Protected Overrides Sub DoComponentTo(ByVal UseComponent As cUseComponent, Component As Component)
      Dim Grid As GridControl = CType(Component, GridControl)
      ' ForceInitialize runs first so the main view and level templates exist before they are
      ' matched by name.
      Grid.ForceInitialize()
      Grid.BeginUpdate()
      Try
        Me.PropsGrid.DoComponentTo(Grid)
        ' Views are gathered the same way as at capture, so names line up; views with no stored
        ' entry keep their current layout.
        Dim ListOfViews As List(Of BaseView) = Me.GetViewsToSave(Grid)
        For Each v As BaseView In ListOfViews
          Dim PropsView As CPropsView = Me.PropsViews.ItemByViewName(v.Name)
          If PropsView IsNot Nothing Then
            PropsView.DoComponentTo(UseComponent, v)
          End If
        Next
      Catch ex As Exception
        Global.DorraLor.GlobalEvents.OnException(Component, ex)
      Finally
        Grid.EndUpdate()
      End Try
    End Sub

    ''' <summary>
    ''' The main view comes first, then the level templates depth-first, e.g. a main view with one
    ''' level whose template has a child level gives [main view, level template, child template].
    ''' </summary>
    Private Function GetViewsToSave(ByVal Grid As GridControl) As List(Of BaseView)
      Dim ret As New List(Of BaseView)
      ret.Add(Grid.MainView)
      ret.AddRange(Me.GetViewsToSaveFromNode(Grid.LevelTree.Nodes))
      Return ret
    End Function
    Private Function GetViewsToSaveFromNode(ByVal Nodes As GridLevelNodeCollection) As List(Of BaseView)
      Dim ret As New List(Of BaseView)
      If Nodes.Count > 0 Then
        For Each n As GridLevelNode In Nodes
          ' A node without a template is skipped together with all nodes beneath it.
          If n.LevelTemplate IsNot Nothing Then
            ret.Add(n.LevelTemplate)
            ret.AddRange(GetViewsToSaveFromNode(n.Nodes))
          End If
        Next n
      End If
      Return ret
    End Function

  End Class
  <Serializable> Public Class PropsToSaveLookUpEdit
    Inherits PropsToSave
    Private _PropsLookUp As DxLookUpColumnInfoList
    Public Property [PropsLookUp] As DxLookUpColumnInfoList
      Get
        ' Lazily created so the getter never returns Nothing.
        If _PropsLookUp Is Nothing Then _PropsLookUp = New DxLookUpColumnInfoList
        Return _PropsLookUp
      End Get
      Set(value As DxLookUpColumnInfoList)
        _PropsLookUp = value
      End Set
    End Property

    Protected Overrides Sub DoComponentFrom(ByVal UseComponent As cUseComponent, Component As Component)
      Dim Lue As LookUpEdit = CType(Component, LookUpEdit)
      Dim Rpi As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit = Lue.Properties
      ' Replaces the stored list with a fresh snapshot built from the editor's Properties.
      Me.PropsLookUp = DxLookUpColumnInfoList.CreateFromRpi(Rpi)
    End Sub

    Protected Overrides Sub DoComponentTo(ByVal UseComponent As cUseComponent, Component As Component)
      Dim Lue As LookUpEdit = CType(Component, LookUpEdit)
      Dim Rpi As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit = Lue.Properties
      Try

        ' Applies the stored list to the editor's Properties; errors are reported and not thrown,
        ' whereas capture has no such handler.
        PropsLookUp.AssignToRpi(Rpi)
      Catch ex As Exception
        Global.DorraLor.GlobalEvents.OnException(Component, ex)
      Finally

      End Try
    End Sub
  End Class
End Namespace
