' Builds an accordion navigation tree from groups and assemblies that the host supplies, then
' creates, caches and shows a docked control for whichever item is selected. On the first runtime
' load, LoadingGroups lets the host fill in groups and assemblies. Group elements are built first,
' then every type carrying a BasisDataAttribute is sorted and placed under the group whose Name
' equals its GroupName. Selecting an item runs DoLoadControlAsync on a worker task, which holds a
' lock on the cache and either brings a cached control to the front or creates one, touching the
' UI only through Invoke. Events let the host skip items, supply images and supply or cancel
' controls.
Imports System.ComponentModel
Imports DorraLor.Attr.Daten
Imports DorraLor.Base.Db
Imports DorraLor.Extensions
Imports DevExpress.XtraBars.Navigation
Imports DorraLor.WinFormsFw.Forms
Imports DorraLor.Base.Dx.Forms

Namespace Dx.Controls
''' <summary>
''' SimplerUseNotice for Programming YourSelf
''' Notice.Sub: InitializeComponent
''' </summary>
''' <remarks>#simple##plain##easy#laysnice</remarks>
Public Class ucBasisDataTree
    Inherits Base.ucBaseDx

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

#Region "Classes"

    ''' <summary>
    ''' Cache of created controls, keyed by ItemWithAtt.Key (the element name given in LoadItem). It
    ''' also serves as the lock object in DoLoadControlAsync. The shown code only adds entries, so
    ''' each item's control is created once and reused.
    ''' </summary>
    Private LoadedControls As New SortedDictionary(Of String, LoadedControl)

#End Region


#Region "Load Definitions"

    ''' <summary>
    ''' Group.Name is matched against BasisDataAttribute.GroupName in LoadItems. The Group is stored
    ''' in the element's Tag so ExpandedOnStart can be applied after the items are loaded.
    ''' </summary>
    Public Class Group
        Public Property Name As String
        Public Property Caption As String
        Public Property ToolTip As String
        Public Property Image As Image
        ''' <summary>
        ''' This is read only for the top-level groups that LoadGroups returns to the load handler;
        ''' nested groups keep the element's own expanded state.
        ''' </summary>
        Public Property ExpandedOnStart As Boolean = True
        ''' <summary>
        ''' LoadGroups turns each entry into a nested group element by calling itself recursively.
        ''' </summary>
        Public Property SubGroups As List(Of Group) = New List(Of Group)
        Public Sub New()
        End Sub
        Public Sub New(Name As String, Caption As String, ToolTip As String, Image As Image)
            Me.Name = Name
            Me.Caption = Caption
            Me.ToolTip = ToolTip
            Me.Image = Image
        End Sub
    End Class
    ''' <summary>
    ''' Passed to LoadingGroups handlers; both lists start empty, so handlers only need to add to
    ''' them. If a handler sets AssemblyWithAttributs to Nothing, LoadItems returns early and
    ''' LoadedItems is not raised.
    ''' </summary>
    Public Class LoadingGroupsEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Die HauptGruppen
        ''' Alle Weiteren in den Hauptgruppen hinzufügen!
        ''' </summary>
        Public Property Groups As List(Of Group) = New List(Of Group)
        ''' <summary>
        ''' Die Assemblys, in denen nach den Itemattributes gesucht wird
        ''' </summary>
        Public Property AssemblyWithAttributs As List(Of Reflection.Assembly) = New List(Of Reflection.Assembly)
    End Class

#End Region

#Region "Item of the List"

    ''' <summary>
    ''' Pairs a discovered type with its attribute and becomes the Tag of the item's element, which
    ''' is how selection and FindButtonForType get back to the type.
    ''' </summary>
    Public Class ItemWithAtt
        Implements IComparable(Of ItemWithAtt)
        Public Property ItemType As Type
        Public Property Attribute As BasisDataAttribute
        Public Sub New(ItemType As Type, Attribute As BasisDataAttribute)
            Me.ItemType = ItemType
            Me.Attribute = Attribute
        End Sub
        Public Overrides Function ToString() As String
            Return $"{ItemType?.Name}-{Attribute.ToString}"
        End Function

        ''' <summary>
        ''' Ordering is taken entirely from BasisDataAttribute.CompareTo; List.Sort in LoadItems
        ''' uses it to decide the order in which items are added to each collection.
        ''' </summary>
        Public Function CompareTo(other As ItemWithAtt) As Integer Implements IComparable(Of ItemWithAtt).CompareTo
            Return Attribute.CompareTo(other.Attribute)
        End Function

        ''' <summary>
        ''' Assigned by LoadItem from the element name, e.g. "BtnCustomer_2", and used as the cache
        ''' key. It stays Nothing until the item is added to the tree.
        ''' </summary>
        Public Property Key As String
        Public ReadOnly Property Description As String
            Get
                ' Inherited DescriptionAttributes count (True); without one the plain type name is
                ' shown.
                Dim DescriptionAttribute As DescriptionAttribute = ItemType.GetFirstCustomAttribute(Of DescriptionAttribute)(True)

                If DescriptionAttribute Is Nothing Then
                    Return ItemType.Name
                Else
                    Return DescriptionAttribute.Description
                End If
            End Get
        End Property

    End Class
    Public Class LoadedControl
        Public Property ItemWithAtt As ItemWithAtt
        Public Property Control As Control

        Public Sub New(ItemWithAtt As ItemWithAtt, Control As Control)
            Me.ItemWithAtt = ItemWithAtt
            Me.Control = Control
        End Sub

    End Class

#End Region

#Region "Control Creating"

    ''' <summary>
    ''' In Manual mode DoLoadControl sets Dock on the control this carries immediately, so a
    ''' LoadingManualType handler is expected to assign Control.
    ''' </summary>
    Public Class LoadingManualTypeEventArgs
        Inherits EventArgs
        Public Property Control As Control
        Public ReadOnly Property ItemWithAtt As ItemWithAtt


        Public Sub New(ItemWithAtt As ItemWithAtt)
            Me.ItemWithAtt = ItemWithAtt
        End Sub
    End Class
    Public Class ControlCreatedEventArgs
        Inherits EventArgs
        Public ReadOnly Property LoadedControl As LoadedControl

        Public Sub New(LoadedControl As LoadedControl)
            Me.LoadedControl = LoadedControl
        End Sub
    End Class
    ''' <summary>
    ''' Setting Cancel stops creation and leaves no cache entry. Setting Control skips the
    ''' mode-based creation and uses that control instead.
    ''' </summary>
    Public Class ControlCreatingEventArgs
        Inherits CancelEventArgs

        Public ReadOnly Property ItemWithAtt As ItemWithAtt
        Public Property Control As Control
        Public Sub New(ItemWithAtt As ItemWithAtt)
            Me.ItemWithAtt = ItemWithAtt
        End Sub

    End Class

#End Region

#Region "Tree Creating"

    ''' <summary>
    ''' Setting Cancel keeps the type out of the tree entirely.
    ''' </summary>
    Public Class LoadingTreeItemEventArgs
        Inherits CancelEventArgs

        Public ReadOnly Property ItemWithAtt As ItemWithAtt
        Public Sub New(ItemWithAtt As ItemWithAtt)
            Me.ItemWithAtt = ItemWithAtt
        End Sub

    End Class
    ''' <summary>
    ''' GetImage uses this as the last image fallback; Image stays Nothing unless a handler sets it.
    ''' </summary>
    Public Class NeedResourceEventArgs
        Inherits EventArgs

        Public ReadOnly Property ResourceName As String
        Public Property Image As Image
        Friend Sub New(ResourceName As String)
            Me.ResourceName = ResourceName
        End Sub

    End Class
    Public Event NeedResource As EventHandler(Of NeedResourceEventArgs)
    Public Event LoadingGroups As EventHandler(Of LoadingGroupsEventArgs)
    Public Event LoadingManualType As EventHandler(Of LoadingManualTypeEventArgs)
    Public Event LoadingTreeItem As EventHandler(Of LoadingTreeItemEventArgs)
    Public Event LoadedItems As EventHandler
    Public Event ControlCreating As EventHandler(Of ControlCreatingEventArgs)
    Public Event ControlCreated As EventHandler(Of ControlCreatedEventArgs)

#End Region

    ''' <summary>
    ''' Laden der Dinge, wenn der ErsteMainLoop erfolgt
    ''' Dieses Ereign kommt nach dem Sub InitLoad
    ''' </summary>
    Private Sub ucBasisDataTree_LoadingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadingFirstRuntime
        ' Raised before anything is built, so the host's groups and assemblies are in place when
        ' the tree is created.
        Dim LoadingGroupsEventArgs As New LoadingGroupsEventArgs
        RaiseEvent LoadingGroups(Me, LoadingGroupsEventArgs)

        ' Removes any existing elements so the tree holds only what the host supplied.
        AccordionControl1.Elements.Clear()
        Dim ListOfGroups As List(Of AccordionControlElement) = LoadGroups(AccordionControl1.Elements, LoadingGroupsEventArgs.Groups)

        ' Items must load after the groups because LoadItems finds their target group elements by
        ' name.
        LoadItems(LoadingGroupsEventArgs.AssemblyWithAttributs)
        ' Expanding is done after the items are added and covers only the top-level groups
        ' returned by LoadGroups.
        For Each GroupElement As AccordionControlElement In ListOfGroups
            Dim Grp As Group = CType(GroupElement.Tag, Group)
            GroupElement.Expanded = Grp.ExpandedOnStart
        Next
        LgcHeader.Text = "-"
    End Sub

    ''' <summary>
    ''' Returns only the elements created at this level; the recursive call for SubGroups adds
    ''' nested elements into the parent's collection, but its own return value is discarded.
    ''' </summary>
    Public Function LoadGroups(Elements As AccordionControlElementCollection, Groups As IEnumerable(Of Group)) As List(Of AccordionControlElement)
        Dim ListOfNewGroups As New List(Of AccordionControlElement)
        If Groups IsNot Nothing Then
            For Each Grp As Group In Groups
                Dim NewGroup As New AccordionControlElement(ElementStyle.Group)
                NewGroup.Name = Grp.Name
                NewGroup.Text = Grp.Caption
                NewGroup.Hint = Grp.ToolTip
                NewGroup.Image = Grp.Image
                NewGroup.Tag = Grp
                Elements.Add(NewGroup)
                ListOfNewGroups.Add(NewGroup)
                LoadGroups(NewGroup.Elements, Grp.SubGroups)
            Next
        End If
        Return ListOfNewGroups
    End Function

    Private Sub LoadItems(AssemblyWithAttributs As List(Of Reflection.Assembly))
        If AssemblyWithAttributs Is Nothing Then Exit Sub

        'Suchen der Attributs
        Dim ListOfItemWithAttributs As New List(Of ItemWithAtt)
        For Each ass As Reflection.Assembly In AssemblyWithAttributs
            ' Any exception from GetTypes is not caught here and leaves the tree partly built.
            Dim types As Type() = ass.GetTypes()
            For i = 0 To types.Length - 1
                Dim ItemType As Type = types(i)
                Dim Att As [BasisDataAttribute] = ItemType.GetFirstCustomAttribute(Of [BasisDataAttribute])(True)
                If Att IsNot Nothing Then
                    ListOfItemWithAttributs.Add(New ItemWithAtt(ItemType, Att))
                End If
            Next
        Next

        'Sortieren
        ListOfItemWithAttributs.Sort()
        'Erstellen des Items in den Gruppen
        Dim ListOfElementsGroup As List(Of AccordionControlElement) = AccordionControl1.GetElements()

        For Each Item As ItemWithAtt In ListOfItemWithAttributs
            ' The first element whose Name equals the attribute's GroupName wins. If nothing
            ' matches, e.g. GroupName "Stamm" with no such group, the item is added at the top
            ' level.
            Dim MatchedGroup As AccordionControlElement = ListOfElementsGroup.FirstOrDefault(Function(x) x.Name = Item.Attribute.GroupName)

            If MatchedGroup Is Nothing Then
                LoadItem(AccordionControl1.Elements, Item)
            Else
                LoadItem(MatchedGroup.Elements, Item)
            End If
        Next
        RaiseEvent LoadedItems(Me, EventArgs.Empty)


    End Sub

    ''' <summary>
    ''' Public, so a caller can add an item to any collection; the LoadingTreeItem event still gets
    ''' a chance to cancel it.
    ''' </summary>
    Public Sub LoadItem(Elements As AccordionControlElementCollection, Item As ItemWithAtt)
        Dim Args As LoadingTreeItemEventArgs = OnLoadingTreeItem(Item)
        If Args.Cancel Then
            Exit Sub
        End If

        Dim ListElement As AccordionControlElement = New AccordionControlElement(ElementStyle.Item)
        ' The suffix is the sibling count before adding, so the third element in a collection gets
        ' "_2". This keeps names distinct within one collection.
        ListElement.Name = $"Btn{Item.ItemType.Name}_{Elements.Count}"
        ListElement.Text = Item.Description
        ListElement.Hint = Item.Attribute.ToolTip
        With ListElement
            ' Image sources are tried in order: the attribute's Image, then an IImages instance of
            ' the type, then the NeedResource event.
            .Image = TryCast(Item.Attribute.Image, Image)
            If .Image Is Nothing Then
                .Image = GetImageFromIImage(Item.ItemType)
            End If
            If .Image Is Nothing Then
                .Image = GetImage(Item.Attribute.ImageName)
            End If
        End With

        ListElement.Tag = Item
        Item.Key = ListElement.Name
        Elements.Add(ListElement)
    End Sub
    ''' <summary>
    ''' Creates a throwaway instance through the parameterless constructor only to read its 16-pixel
    ''' image; types without such a constructor throw here.
    ''' </summary>
    Private Function GetImageFromIImage(ItemType As Type) As Image
        If GetType(Interfaces.IImages).IsAssignableFrom(ItemType) Then
            Dim IIm As Interfaces.IImages = Activator.CreateInstance(ItemType)
            Return IIm.Get_Image16
        End If
        Return Nothing
    End Function

    Private Function GetImage(ImageName As String) As Image
        Dim Args As New NeedResourceEventArgs(ImageName)
        RaiseEvent NeedResource(Me, Args)
        Return Args.Image
    End Function

#Region "ControlCreating"

    ''' <summary>
    ''' Runs on a worker thread under the LoadedControls lock, and all UI changes go through Invoke.
    ''' A cached hit returns before the splash form is shown.
    ''' </summary>
    Private Sub DoLoadControl(ItemWithAtt As ItemWithAtt)
        If LoadedControls.ContainsKey(ItemWithAtt.Key) Then
            Dim LoadedControl As LoadedControl = LoadedControls(ItemWithAtt.Key)
            Invoke(Sub()
                       Me.LgcHeader.Text = LoadedControl.ItemWithAtt.Description
                       LoadedControl.Control.BringToFront()
                   End Sub)
            Exit Sub
        End If

        Try
            ' The Finally block closes the wait form on every exit from here, including Cancel and
            ' exceptions.
            DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(Me.FindForm(), GetType(DorraLor.Dx.Forms.WaitFormWithoutCancel), False, True, False)

            ' ControlCreating is raised on the worker thread, not through Invoke, so handlers run
            ' off the UI thread.
            Dim Args As ControlCreatingEventArgs = OnControlCreating(ItemWithAtt)
            If Args.Cancel Then
                Exit Sub
            End If

            Dim ControlToShow As Control = Args.Control
            If ControlToShow Is Nothing Then
                ' List and ListEdit wrap the type in a generic list control through RowType.
                ' ItemType instantiates the type itself as a control, and Manual asks the host.
                Select Case ItemWithAtt.Attribute.Mode
                    Case [BasisDataAttribute].ModeEnum.List
                        Dim ucl As New Controls.ucListBase
                        ucl.RowType = ItemWithAtt.ItemType
                        ControlToShow = ucl
                        ControlToShow.Dock = DockStyle.Fill
                        ControlToShow.Visible = True
                    Case [BasisDataAttribute].ModeEnum.ListEdit
                        Dim ucl As New Controls.ucListAndEditorBase
                        ucl.RowType = ItemWithAtt.ItemType
                        ControlToShow = ucl
                        ControlToShow.Dock = DockStyle.Fill
                        ControlToShow.Visible = True
                    Case [BasisDataAttribute].ModeEnum.ItemType
                        ControlToShow = Activator.CreateInstance(ItemWithAtt.ItemType)
                        ControlToShow.Dock = DockStyle.Fill
                        ControlToShow.Visible = True
                    Case [BasisDataAttribute].ModeEnum.Manual
                        'Raise Creating Own
                        Dim LoadingManualTypeEventArgs As New LoadingManualTypeEventArgs(ItemWithAtt)
                        ' LoadingManualType is also raised on the worker thread.
                        RaiseEvent LoadingManualType(Me, LoadingManualTypeEventArgs)
                        ControlToShow = LoadingManualTypeEventArgs.Control
                        ControlToShow.Dock = DockStyle.Fill
                        ControlToShow.Visible = True
                End Select
            Else
                ControlToShow.Dock = DockStyle.Fill
                ControlToShow.Visible = True
            End If
            Dim LoadedControl As New LoadedControl(ItemWithAtt, ControlToShow)
            ' The entry is added only after a control exists. The lock makes sure two quick
            ' selections cannot both reach this Add for the same key.
            LoadedControls.Add(ItemWithAtt.Key, LoadedControl)
            Invoke(Sub()
                       Me.LgcHeader.Text = LoadedControl.ItemWithAtt.Description
                       Me.ControlContainer.Controls.Add(ControlToShow)
                       ControlToShow.BringToFront()
                   End Sub)

            ' ControlCreated is raised through Invoke, so its handlers run on the UI thread.
            Invoke(Sub() OnControlCreated(LoadedControl))
        Catch ex As Exception
            ' Rethrown unchanged; the catch block exists only so the Finally runs first.
            Throw
        Finally
            DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm()
        End Try
    End Sub
    Private Sub OnControlCreated(LoadedControl As LoadedControl)
        RaiseEvent ControlCreated(Me, New ControlCreatedEventArgs(LoadedControl))
    End Sub

    Private Function OnControlCreating(ItemWithAtt As ItemWithAtt) As ControlCreatingEventArgs
        Dim Args As New ControlCreatingEventArgs(ItemWithAtt)
        RaiseEvent ControlCreating(Me, Args)
        Return Args
    End Function

    Private Function OnLoadingTreeItem(ItemWithAtt As ItemWithAtt) As LoadingTreeItemEventArgs
        Dim Args As New LoadingTreeItemEventArgs(ItemWithAtt)
        RaiseEvent LoadingTreeItem(Me, Args)
        Return Args
    End Function


#End Region

#Region "GotoItemType"
    Public Sub GotoItemType(Of T)()
        GotoItemType(GetType(T))
    End Sub

    Public Sub GotoItemType(ItemType As Type)
        TrySub(Sub() DoGotoItemType(ItemType), True, Nothing)
    End Sub

    ''' <summary>
    ''' Selecting the element raises SelectedElementChanged, which loads the control. If no element
    ''' matches, Nothing is passed to SelectElement.
    ''' </summary>
    Private Sub DoGotoItemType(ItemType As Type)
        'Find the Button for the Type
        Dim AccordionControlElement As AccordionControlElement = FindButtonForType(ItemType)
        AccordionControl1.SelectElement(AccordionControlElement)
    End Sub

#End Region

    ''' <summary>
    ''' Matches only the exact type (Is on Type), not base or derived types. Group elements are
    ''' skipped because their Tag is a Group, not an ItemWithAtt.
    ''' </summary>
    Public Function FindButtonForType(ItemType As Type) As AccordionControlElement
        Dim ListOfElements As List(Of AccordionControlElement) = AccordionControl1.GetElements()
        For Each el As AccordionControlElement In ListOfElements
            Dim res As ItemWithAtt = TryCast(el.Tag, ItemWithAtt)
            If res IsNot Nothing Then
                If ItemType Is res.ItemType Then
                    Return el
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Clicking a group element yields Nothing from TryCast and loads nothing. As an Async Sub, any
    ''' exception surfaces on the UI synchronization context.
    ''' </summary>
    Private Async Sub AccordionControl1_SelectedElementChanged(sender As Object, e As SelectedElementChangedEventArgs) Handles AccordionControl1.SelectedElementChanged
        Dim res As ItemWithAtt = TryCast(e.Element.Tag, ItemWithAtt)
        If res Is Nothing Then Exit Sub
        Await DoLoadControlAsync(res)
    End Sub

    Public Async Function DoLoadControlAsync(ItemWithAtt As ItemWithAtt) As Task
        ' Runs the load on a thread-pool task while the UI thread awaits. This leaves the UI
        ' thread free to process the Invoke calls inside DoLoadControl, and the SyncLock
        ' serializes concurrent loads.
        Await Task.Factory.StartNew(Sub()
                                        SyncLock LoadedControls
                                            DoLoadControl(ItemWithAtt)
                                        End SyncLock
                                    End Sub)

    End Function

End Class
End Namespace
