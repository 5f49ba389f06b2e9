' Wraps the WinForms PropertyGrid with change tracking and a save workflow on the grid's own tool
' strip. Edits in the grid, and change notifications from the focused property's value, set
' IsChanged, which enables the Save button and is reset whenever a different object is selected.
' Save runs DoDoClickedSave, then OnMustSave (IBeforeSave hook, MustSave event, then DoSave as
' fallback), then OnSaved, which clears IsChanged and reports. Destroying the handle after the
' grid was shown asks whether unsaved changes should be saved. Private members of PropertyGrid are
' reached by reflection, with fallbacks for Mono's PropertyGrid.
Imports System.ComponentModel
Imports System.Reflection
Imports DorraLor.Interfaces

Namespace WinForms.Controls
Partial Public Class ucPropertyGridSave
  Inherits PropertyGrid

#Region "Aenderungen verfolgen"
  ''' <summary>
  ''' Subscribed only while a property whose value raises change notifications is focused;
  ''' SelectedGridItemChanged replaces or clears it.
  ''' </summary>
  Private WithEvents ObFocusPropertyChanged As INotifyPropertyChanged
  Private WithEvents ObFocusCollectionChanged As Specialized.INotifyCollectionChanged

  ''' <summary>
  ''' Changes made inside the focused value, such as adding to a collection, never pass through the
  ''' grid's own value-changed path, so they are caught here.
  ''' </summary>
  Private Sub ObCollectionChanged_CollectionChanged(sender As Object, e As Specialized.NotifyCollectionChangedEventArgs) Handles ObFocusCollectionChanged.CollectionChanged
    IsChanged = True
  End Sub

  Private Sub ObPropertyChanged_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles ObFocusPropertyChanged.PropertyChanged
    IsChanged = True
  End Sub

#End Region
#Region "Querysave.. Save in der Liste ObsInstr"

  ''' <summary>
  ''' When set, replaces the default yes/no question in DoQuerySave; only DialogResult.Yes leads to
  ''' saving.
  ''' </summary>
  Public Property Action_QuerySave As Func(Of ucPropertyGridSave, DialogResult)

  Public Property Action_MessageSaved As Action(Of ucPropertyGridSave)

  Private Property WasShown As Boolean = False 'wird true, wenn das Control erstmalig angezeigt wurde

  ''' <summary>
  ''' A grid that was never made visible never prompts, even with pending changes.
  ''' </summary>
  Public ReadOnly Property MustQuerySave As Boolean
    Get
      Return WasShown And IsChanged
    End Get
  End Property

  Event ClickedStandard(ByVal Sender As ucPropertyGridSave, ByVal e As ClickedStandardEventArgs)
  Class ClickedStandardEventArgs : Inherits EventArgs

    Property ObToSave As Object
    Sub New(ObToSave As Object)
      Me.ObToSave = ObToSave
    End Sub
  End Class

  ''' <summary>
  ''' A handler that saves by itself sets IsHandled so that DoSave is skipped; OnSaved then still
  ''' runs.
  ''' </summary>
  Event MustSave(ByVal Sender As ucPropertyGridSave, e As eMustSave)
  Class eMustSave
    Sub New(ObToSave As Object)
      Me._ObToSave = ObToSave
    End Sub
    ReadOnly Property ObToSave As Object
    Property IsHandled As Boolean
  End Class

  Event Saved(ByVal Sender As ucPropertyGridSave, ByVal e As EventArgs)

  Public Property ShowButtonText As Boolean = True

  Public Property ShowMessageSaved As Boolean = True

  Private WithEvents mBtnSave As ToolStripButton = Nothing
  ''' <summary>
  ''' Created on first access, which the constructor forces, so the button is on the strip before
  ''' any visibility property is read.
  ''' </summary>
  Public ReadOnly Property SaveButton As ToolStripButton
    Get
      If mBtnSave Is Nothing Then
        mBtnSave = New ToolStripButton("Speichern", My.Resources.Save_16, AddressOf DoClickedSave)
        mBtnSave.DisplayStyle = If(ShowButtonText, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
        mBtnSave.ImageScaling = ToolStripItemImageScaling.None
        mBtnSave.ImageAlign = ContentAlignment.MiddleCenter
        mBtnSave.ToolTipText = "speichert alle Einstellungen"
        mBtnSave.Alignment = ToolStripItemAlignment.Right
        ToolStrip.Items.Add(mBtnSave)
        mBtnSave.Visible = True
      End If
      Return mBtnSave
    End Get
  End Property

  Private WithEvents mBtnCanStandard As ToolStripButton = Nothing
  ''' <summary>
  ''' Unlike the Save button, this one only appears once something reads it, such as
  ''' VisibleCanStandardButton.
  ''' </summary>
  Public ReadOnly Property CanStandardButton As ToolStripButton
    Get
      If mBtnCanStandard Is Nothing Then
        mBtnCanStandard = New ToolStripButton("Standard", My.Resources.check_16, AddressOf DoClickedCanStandard)
        mBtnCanStandard.DisplayStyle = If(ShowButtonText, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
        mBtnCanStandard.ImageScaling = ToolStripItemImageScaling.None
        mBtnCanStandard.ImageAlign = ContentAlignment.MiddleCenter
        mBtnCanStandard.ToolTipText = "setzt Standardwerte"
        mBtnCanStandard.Alignment = ToolStripItemAlignment.Right
        ToolStrip.Items.Add(mBtnCanStandard)
        mBtnCanStandard.Visible = True
      End If
      Return mBtnCanStandard
    End Get
  End Property

  <Description("gibt , ob der Save-Button gezeigt werden soll oder nicht")>
  <DefaultValue(True)>
  Public Property VisibleSaveButton As Boolean
    Set(value As Boolean)
      SaveButton.Visible = value
    End Set
    Get
      Return SaveButton.Visible
    End Get
  End Property

  <Description("gibt , ob der CanStandard-Button gezeigt werden soll oder nicht")>
  <DefaultValue(True)>
  Public Property VisibleCanStandardButton As Boolean
    Set(value As Boolean)
      CanStandardButton.Visible = value
    End Set
    Get
      Return CanStandardButton.Visible
    End Get
  End Property

  <Description("gibt an, ob die ToolStrip-Bar gezeigt werden soll oder nicht")>
  <DefaultValue(True)>
  Public Property VisibleToostrip As Boolean
    Set(value As Boolean)
      ToolStrip.Visible = value
    End Set
    Get
      Return ToolStrip.Visible
    End Get
  End Property

  Private WithEvents mToolStrip As ToolStrip = Nothing
  ''' <summary>
  ''' The tool strip is a non-public field of PropertyGrid; when that field is missing, the first
  ''' ToolStrip among the grid's child controls is used instead.
  ''' </summary>
  Public ReadOnly Property ToolStrip As ToolStrip
    Get
      If mToolStrip Is Nothing Then
        'Property ToolStrip Mode protected
        'https://stackoverflow.com/questions/14386140/find-a-controls-javascript-via-reflection
        'https://stackoverflow.com/questions/27744355/vb-net-changing-a-private-variable-with-reflection
        Dim ToolStripField As FieldInfo
        ToolStripField = GetType(PropertyGrid).GetField("toolStrip", BindingFlags.Instance Or BindingFlags.NonPublic)
        ' Mono's PropertyGrid names that field otherwise; its tool strip is the grid's child there.
        mToolStrip = If(ToolStripField Is Nothing, Controls.OfType(Of ToolStrip).First, ToolStripField.GetValue(Me))
      End If
      Return mToolStrip
    End Get
  End Property

  ''' <summary>
  ''' Offers a right-click menu to mark the object as changed by hand, but only while nothing is
  ''' marked yet and an object is selected.
  ''' </summary>
  Private Sub mToolStrip_MouseDown(sender As Object, e As MouseEventArgs) Handles mToolStrip.MouseDown
    If IsChanged Then Exit Sub
    If e.Button = MouseButtons.Right Then
      If SelectedObject Is Nothing Then Exit Sub
      Dim cms As New ContextMenuStrip
      cms.Items.Add(New ToolStripMenuItem("Enable 'Save'", My.Resources.Save_16, AddressOf DoEnableSave))
      ' Disposal is queued with BeginInvoke so the menu is not disposed while its own Closed event
      ' is still being handled.
      AddHandler cms.Closed, Sub(s As Object, a As ToolStripDropDownClosedEventArgs) BeginInvoke(New Action(AddressOf cms.Dispose))
      cms.Show(Me, e.Location)
    End If
  End Sub

  Private Sub DoEnableSave(sender As Object, e As EventArgs)
    IsChanged = True
  End Sub

#End Region
#Region "IsChanged"
  Private mIsChanged As Boolean = False

  <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
  Public Property IsChanged As Boolean
    Get
      Return mIsChanged
    End Get
    Set(value As Boolean)
      mIsChanged = value
      EnablenBtnSave()
      Refresh()
    End Set
  End Property

  ''' <summary>
  ''' Syncs the button once the control exists, since IsChanged may never be set before first
  ''' display.
  ''' </summary>
  Private Sub ucPropertyGridSave_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
    EnablenBtnSave()
  End Sub

#End Region
#Region "SplitterpositionOnStart"
  ''' <summary>
  ''' Applied only on the first time the control becomes visible; later changes have no effect.
  ''' </summary>
  Public Property SplitterPositionOnStart As Integer = 200
  <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
  Public Property SplitterPosition As Integer
    Set(value As Integer)
      MoveSplitterTo(value)
    End Set
    Get
      Return GetInternalLabelWidth()
    End Get
  End Property

  ''' <summary>
  ''' Returns Nothing where PropertyGrid has no GetPropertyGridView method; MoveSplitterTo then does
  ''' nothing.
  ''' </summary>
  Private Function GetPropertyGridView() As Object
    Dim method As MethodInfo = GetType(PropertyGrid).GetMethod("GetPropertyGridView",
                                                              BindingFlags.Instance Or
                                                              BindingFlags.NonPublic)
    If method Is Nothing Then Return Nothing ' Mono's PropertyGrid has no such view
    Return method.Invoke(Me, Nothing)
  End Function

  Public Function GetInternalLabelWidth() As Integer
    Dim view As Object = GetPropertyGridView()
    Dim LabelWidth As Object = view.[GetType]().GetProperty("InternalLabelWidth", BindingFlags.Instance Or BindingFlags.NonPublic).[GetValue](view)
    Return CInt(LabelWidth)
  End Function

  Public Sub MoveSplitterTo(xpos As Integer)
    Dim view As Object = GetPropertyGridView()
    If view Is Nothing Then Exit Sub
    Dim method As MethodInfo = view.[GetType]().GetMethod("MoveSplitterTo", BindingFlags.Instance Or BindingFlags.NonPublic)
    method.Invoke(view, New Object() {xpos})
  End Sub

#End Region
#Region "Standard ctor"

  Private IsFirstVisible As Boolean = True
  Public Sub New()
    ' Forces the Save button to be created and added to the tool strip at construction.
    Dim r = SaveButton
  End Sub
#End Region
#Region "Get der Property WithSave"
  Public Overloads Property SelectedObject As Object
    Get

      Return MyBase.SelectedObject
    End Get
    Set(value As Object)
      ' Assigning the object already selected is ignored, so it keeps its IsChanged state.
      If Object.Equals(SelectedObject, value) Then Exit Property
      ' The base is cleared first, so the new object is always set on an empty grid rather than
      ' swapped in place.
      If MyBase.SelectedObject IsNot Nothing Then MyBase.SelectedObject = Nothing
      MyBase.SelectedObject = value
    End Set
  End Property

  Protected Overrides Sub OnPropertyValueChanged(e As PropertyValueChangedEventArgs)
    MyBase.OnPropertyValueChanged(e)
    IsChanged = True
  End Sub

  ''' <summary>
  ''' Re-adds the Save, Standard and mirrored items if the strip lost them, then resets IsChanged
  ''' only for a different selection; ToList takes the list before the loop adds to the same Items
  ''' collection.
  ''' </summary>
  Protected Overrides Sub OnSelectedObjectsChanged(e As EventArgs)
    ' Mono's PropertyGrid rebuilds its tool strip on each selection (the own buttons go back on) and
    ' selects the same objects again on Refresh, which is no new object.
    For Each Own In New ToolStripItem() {mBtnSave, mBtnCanStandard}.Concat(ItemsVisiblenWieSave).Where(Function(i) i IsNot Nothing AndAlso Not ToolStrip.Items.Contains(i)).ToList
      ToolStrip.Items.Add(Own)
    Next
    ' Compares element by element with the previous selection, e.g. reselecting {objA} after
    ' {objA} keeps IsChanged, while {objB} clears it.
    Dim Same = LastSelected IsNot Nothing AndAlso LastSelected.SequenceEqual(SelectedObjects)
    LastSelected = SelectedObjects
    If Not Same Then IsChanged = False
    MyBase.OnSelectedObjectsChanged(e)
  End Sub
  Private LastSelected As Object()

  Private Sub ucPropertyGridSave_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles MyBase.PropertyValueChanged
    IsChanged = True
  End Sub

#End Region
#Region "toolstrip"

  ''' <summary>
  ''' Drops the subscriptions to the previously focused value first, so only the current item's
  ''' value can mark the grid changed.
  ''' </summary>
  Private Sub ucPropertyGridSave_SelectedGridItemChanged(sender As Object, e As SelectedGridItemChangedEventArgs) Handles Me.SelectedGridItemChanged
    ObFocusPropertyChanged = Nothing
    ObFocusCollectionChanged = Nothing
    If e.NewSelection.GridItemType <> GridItemType.Property Then Exit Sub
    Try
      ' The item's PropertyValue member is read late-bound; any failure here leaves both
      ' subscriptions empty.
      Dim value = CallByName(e.NewSelection, "PropertyValue", Microsoft.VisualBasic.CallType.Get)
      ObFocusCollectionChanged = TryCast(value, Specialized.INotifyCollectionChanged)
      ObFocusPropertyChanged = TryCast(value, INotifyPropertyChanged)
    Catch ex As Exception
    End Try
  End Sub

  Private Sub OnClickedShowXml(Sender As Object, e As EventArgs)
    Try
      Dim s = ObjectToXmlString(SelectedObject)
      FktApi.NotePad_Open_mit_Text(s, 5, "notepad.exe")
    Catch ex As Exception
      MsgEx(Me, ex)

    End Try
  End Sub
  Public ItemsVisiblenWieSave As New List(Of ToolStripItem)
  ''' <summary>
  ''' Items in ItemsVisiblenWieSave are shown or hidden together with the Save button.
  ''' </summary>
  Private Sub mBtnSave_VisibleChanged(sender As Object, e As EventArgs) Handles mBtnSave.VisibleChanged
    For Each ts In ItemsVisiblenWieSave
      ts.Visible = mBtnSave.Visible
    Next
  End Sub
  Private Sub ucPropertyGridSave_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
    If Visible Then
      WasShown = True
      ' The splitter is set on first display because it moves the label column of the grid's
      ' internal view.
      If IsFirstVisible Then
        SplitterPosition = SplitterPositionOnStart
        IsFirstVisible = False
      End If
    End If
  End Sub

#End Region
#Region "Destroy,Save,CanStandard"
  ''' <summary>
  ''' Gives the user a last chance to save when the control's handle is destroyed.
  ''' </summary>
  Private Sub me_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
    DoQuerySave()
  End Sub

  Private Sub DoClickedSave(Sender As Object, e As EventArgs)
    DoDoClickedSave()
  End Sub

  ''' <summary>
  ''' Handlers may replace ObToSave with an object holding standard values; selecting it resets
  ''' IsChanged, so IsChanged is set to True afterwards to count the standard values as unsaved.
  ''' </summary>
  Private Sub DoClickedCanStandard(Sender As Object, e As EventArgs)
    Dim Args As New ClickedStandardEventArgs(SelectedObject)
    RaiseEvent ClickedStandard(Me, Args)
    SelectedObject = Args.ObToSave
    IsChanged = True
  End Sub

  Public Sub DoQuerySave()
    If Not MustQuerySave Then Exit Sub
    Dim Ergebnis As DialogResult
    If Action_QuerySave Is Nothing Then
      Ergebnis = MsgFrage(Me, "Geänderte Daten speichern?")
    Else
      Ergebnis = Action_QuerySave(Me)
    End If
    If Ergebnis = DialogResult.Yes Then
      DoDoClickedSave()
    End If
  End Sub

  ''' <summary>
  ''' Saves without asking; DoQuerySave asks first and then comes here.
  ''' </summary>
  Public Overridable Sub DoDoClickedSave()
    'Abfrage ist hier raus, da Eventsave wohl immer muss
    Dim e As New eMustSave(SelectedObject)
    OnMustSave(Me, e)
    If e.IsHandled Then
      OnSaved(Me, EventArgs.Empty)
    End If
  End Sub

  ''' <summary>
  ''' Save order is IBeforeSave.BeforeSave on the object, then the MustSave event, then DoSave only
  ''' if no handler set IsHandled.
  ''' </summary>
  Sub OnMustSave(Sender As Object, e As eMustSave)
    Dim bfs As IBeforeSave = TryCast(e.ObToSave, IBeforeSave)
    If bfs IsNot Nothing Then bfs.BeforeSave()
    RaiseEvent MustSave(Me, e)
    If e.IsHandled = False Then
      ' IsHandled becomes True only when TrySub returns Nothing for DoSave; otherwise OnSaved is
      ' skipped and IsChanged stays set.
      Dim SaveException = TrySub(Me, AddressOf DoSave, True, Nothing)
      e.IsHandled = (SaveException Is Nothing)
    End If
  End Sub

  ''' <summary>
  ''' Clears IsChanged before raising Saved, so Saved handlers see the grid as unchanged.
  ''' </summary>
  Public Overridable Sub OnSaved(Sender As Object, e As EventArgs)
    IsChanged = False
    RaiseEvent Saved(Me, e)
    If ShowMessageSaved Then
      If Action_MessageSaved Is Nothing Then
        DoMsg(Me, "Gespeichert.", MessageBoxIcon.Information, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
      Else
        Action_MessageSaved.Invoke(Me)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Empty fallback save, reached only when no MustSave handler set IsHandled; derived classes
  ''' override it.
  ''' </summary>
  Public Overridable Sub DoSave()

  End Sub

  'Hier begin customizing
#End Region
#Region "Add-things"

  Public Function AddSeparator() As ToolStripSeparator
    Dim NewItem As New ToolStripSeparator()
    ToolStrip.Items.Add(NewItem)
    Return NewItem
  End Function

  ''' <summary>
  ''' A negative or too large Position appends the button; e.g. with 3 items, Position 5 or -1
  ''' appends and Position 2 inserts before the last item.
  ''' </summary>
  Public Function AddButton(Caption As String, Image As Image, OnClick As EventHandler, ToolTipText As String,
                            Alignment As ToolStripItemAlignment,
                            Optional Position As Integer = -1) As ToolStripButton
    Dim b1 = New ToolStripButton(Caption, Image, OnClick)
    b1.DisplayStyle = If(ShowButtonText, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
    b1.ImageScaling = ToolStripItemImageScaling.None
    b1.ImageAlign = ContentAlignment.MiddleCenter
    b1.ToolTipText = ToolTipText
    b1.Alignment = Alignment
    If Position < 0 Or Position > ToolStrip.Items.Count - 1 Then
      ToolStrip.Items.Add(b1)
    Else
      ToolStrip.Items.Insert(Position, b1)
    End If
    b1.Visible = True
    Return b1
  End Function

  Public Sub AddButtonExpandCloseAll(Position As Integer,
                                     ModeButtons As Helpers.PropertyGridButtonsExpandCloseAllHelper.ModeButtons)
    ' The helper receives this grid and adds its buttons from its constructor; the reference
    ' itself is not kept.
    Dim cmd As New DorraLor.WinForms.Helpers.PropertyGridButtonsExpandCloseAllHelper(Me, Position, ModeButtons)
  End Sub

  Public Function AddButtonShowXml(OnClick As EventHandler) As ToolStripButton
    ' Without a handler, the button shows the selected object as XML text in an editor.
    If OnClick Is Nothing Then OnClick = AddressOf OnClickedShowXml
    Dim tsb = AddButton("XML zeigen", My.Resources.xml_16, OnClick, "zeigt xml-Text in Editor", ToolStripItemAlignment.Right)
    ' Listed in ItemsVisiblenWieSave so hiding the Save button hides this button too.
    ItemsVisiblenWieSave.Add(tsb)
    Return tsb
  End Function

  ''' <summary>
  ''' Save is enabled only while IsChanged is True.
  ''' </summary>
  Public Sub EnablenBtnSave()
    SaveButton.Enabled = IsChanged
  End Sub
#End Region
End Class
End Namespace
