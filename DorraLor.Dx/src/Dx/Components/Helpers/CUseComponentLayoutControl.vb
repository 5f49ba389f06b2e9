' Tracks user changes to a LayoutControl and adds the shared layout menu to its context menu.
' Dragging an item, or moving a splitter that existed when the component was added, sets
' IsLayoutChanged. After the menu entries are added, the shared AddedLayoutMenu event lets outside
' code extend the same menu.
Imports DevExpress.XtraLayout
Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.Helpers


Namespace Dx.Components.Helpers
Public Class CUseComponentLayoutControl
    Inherits DorraLor.AutoLayoutProvider.Helpers.cUseComponent
    ''' <summary>
    ''' Arguemnt Class for <see cref="AddedLayoutMenuEvent"/>-Event
    ''' </summary>

    Public Class AddedLayoutMenuEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Returns the control which is the source of the event.
        ''' </summary>
        Public ReadOnly Property sender As Object
        ''' <summary>
        ''' the PopupMenuShowingEventArgs-Instance
        ''' </summary>
        Public ReadOnly Property e As PopupMenuShowingEventArgs

        ''' <summary>
        ''' Read-only auto properties can only be set here, so the arguments stay fixed once the
        ''' event is raised.
        ''' </summary>
        Public Sub New(sender As Object, e As PopupMenuShowingEventArgs)
            Me.sender = sender
            Me.e = e
        End Sub
    End Class

    Private WithEvents LayCo As LayoutControl
    ''' <summary>
    ''' The event is Shared, so a single subscription is notified for every instance of this class.
    ''' The instance that built the menu is passed as the event's sender.
    ''' </summary>
    Public Shared Event AddedLayoutMenu As EventHandler(Of AddedLayoutMenuEventArgs)


    ''' <summary>
    ''' Passes straight through to the base property and adds no behaviour of its own.
    ''' </summary>
    Public Overrides Property IsLayoutChanged As Boolean
        Get
            Return MyBase.IsLayoutChanged
        End Get
        Set(value As Boolean)
            MyBase.IsLayoutChanged = value
        End Set
    End Property


    Public Overrides Sub ComponentAdded()
        ' DirectCast throws if the component is not a LayoutControl. Assigning the field also
        ' wires the handlers below.
        LayCo = DirectCast(Me.Component, LayoutControl)

        Dim SplitterType As Type = GetType(SplitterItem)

        ' Only splitters already in Items at this point get a PositionChanged handler. Splitters
        ' added later do not mark the layout as changed.
        For Each o As Object In LayCo.Items
            Dim SplitterItem As SplitterItem = TryCast(o, SplitterItem)
            If SplitterItem IsNot Nothing Then
                AddHandler SplitterItem.PositionChanged, AddressOf Me.Eh_SplitterItem_PositionChanged
            End If
        Next

    End Sub

    Private Sub LayCo_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles LayCo.PopupMenuShowing
        Dim Texts As cTexts = Global.DorraLor.AutoLayoutProvider.GlobalSettings.Texts

        FktMenu.AddLayoutMenu(Me, e.Menu.Items, 0,
                      AddressOf DoClickSave, AddressOf DoClickDelete, AddressOf DoClickLoad, AddressOf DoClickInfo, Nothing)

        ' Raised after the layout entries are in e.Menu.Items, so subscribers can add their own
        ' items beside them. The original sender and args are passed through.
        RaiseEvent AddedLayoutMenu(Me, New AddedLayoutMenuEventArgs(sender, e))
    End Sub

    Private Sub LayCo_Changed(sender As Object, e As EventArgs) Handles LayCo.Changed
    End Sub

    Private Sub LayCo_ItemDragging(sender As Object, e As ItemDraggingEventArgs) Handles LayCo.ItemDragging
        IsLayoutChanged = True
    End Sub

    Private Sub Eh_SplitterItem_PositionChanged(sender As Object, e As EventArgs)
        IsLayoutChanged = True
    End Sub
End Class
End Namespace
