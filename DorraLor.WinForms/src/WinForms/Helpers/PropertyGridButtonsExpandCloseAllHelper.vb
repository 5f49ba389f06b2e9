' Adds expand and collapse buttons to the toolbar built into a PropertyGrid, which it reaches by
' reflection on the grid's private "toolStrip" field. The constructor stores the grid and calls
' DoCreateButtons, whose first read of ToolStrip assigns the WithEvents field and so hooks
' ItemClicked. Mode Ein creates one toggle button driven by IsCollapsed, and mode Zwei creates
' separate expand and collapse buttons. Clicks are routed by comparing the clicked item with the
' stored buttons, and grid work runs through FktTry.TrySub.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms

Namespace WinForms.Helpers
Public Class PropertyGridButtonsExpandCloseAllHelper
    Private mModeButtons As ModeButtons = ModeButtons.Zwei

    Private WithEvents mToolStrip As System.Windows.Forms.ToolStrip = Nothing
    Private WithEvents mPropertyGrid As System.Windows.Forms.PropertyGrid
    Private mBtnExpandCollapse As System.Windows.Forms.ToolStripItem = Nothing
    Private mBtnExpand As System.Windows.Forms.ToolStripItem = Nothing
    Private mBtnCollapse As System.Windows.Forms.ToolStripItem = Nothing
    ''' <summary>
    ''' Toggle state used only by the single-button mode; it starts False.
    ''' </summary>
    Private mIsCollapsed As Boolean


    Public ReadOnly Property ToolStrip As System.Windows.Forms.ToolStrip
        Get

            If mToolStrip Is Nothing Then
                If PropertyGrid IsNot Nothing Then
                    ' The value is read from one of PropertyGrid's private fields, so this depends
                    ' on the framework's internal layout.
                    Dim Feld As System.Reflection.FieldInfo = GetType(System.Windows.Forms.PropertyGrid).GetField("toolStrip", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
                    mToolStrip = CType(Feld.GetValue(PropertyGrid), System.Windows.Forms.ToolStrip)
                End If
            End If

            Return mToolStrip

        End Get

    End Property
    Public Property PropertyGrid As System.Windows.Forms.PropertyGrid
        Get
            Return mPropertyGrid
        End Get
        Set(value As System.Windows.Forms.PropertyGrid)

            mPropertyGrid = value

        End Set
    End Property

    Public Property BtnExpandCollapse As System.Windows.Forms.ToolStripItem
        Get
            Return mBtnExpandCollapse
        End Get
        Private Set(value As ToolStripItem)
            mBtnExpandCollapse = value
        End Set
    End Property

    Public Property BtnExpand As ToolStripItem
        Get
            Return mBtnExpand

        End Get
        Private Set(value As ToolStripItem)
            mBtnExpand = value
        End Set
    End Property
    Public Property BtnCollapse As ToolStripItem
        Get
            Return mBtnCollapse

        End Get
        Private Set(value As ToolStripItem)
            mBtnCollapse = value
        End Set
    End Property
    Private Property IsCollapsed As Boolean
        Get
            Return mIsCollapsed
        End Get
        Set(value As Boolean)
            ' Assigning the current value does nothing; a real change applies it to the grid
            ' through DoExpandCollaps.
            If mIsCollapsed = value Then Exit Property
            mIsCollapsed = value
            FktTry.TrySub(PropertyGrid, AddressOf DoExpandCollaps, True, Nothing)

        End Set
    End Property
    Public Sub New(PropertyGrid As System.Windows.Forms.PropertyGrid, Position As Integer, ModeButtons As ModeButtons)

        Me.mModeButtons = ModeButtons

        Me.PropertyGrid = PropertyGrid
        DoCreateButtons(Position)
    End Sub
    Public Sub New(PropertyGrid As System.Windows.Forms.PropertyGrid, Position As Integer)
        Me.New(PropertyGrid, Position, ModeButtons.Zwei)
    End Sub

    Private Sub mToolStrip_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mToolStrip.ItemClicked

        ' Select Case True picks the first branch whose reference comparison holds; buttons not
        ' created in the current mode are Nothing and never match a clicked item.
        Select Case True
            Case e.ClickedItem Is BtnExpandCollapse
                IsCollapsed = Not IsCollapsed
            Case e.ClickedItem Is BtnExpand
                FktTry.TrySub(PropertyGrid, AddressOf DoExpand, True, Nothing)
            Case e.ClickedItem Is BtnCollapse
                FktTry.TrySub(PropertyGrid, AddressOf DoCollapse, True, Nothing)
        End Select

    End Sub

    ''' <summary>
    ''' A separator is appended at the end first, the buttons are placed at Position, and a second
    ''' separator follows them only if Position still lies before the last item. Example: eight
    ''' items plus the separator make nine; in mode Zwei with Position 2 the buttons land at 2 and
    ''' 3, the count becomes 11, and since 4 &lt; 10 a separator is inserted at 4.
    ''' </summary>
    Private Sub DoCreateButtons(Position As Integer)

        Dim Separator As System.Windows.Forms.ToolStripSeparator
        Separator = New ToolStripSeparator()

        ToolStrip.Items.Add(Separator)

        Select Case mModeButtons
            Case ModeButtons.Ein
                BtnExpandCollapse = AddBtn(My.Resources.Expand_9x9, "Expand", "alle Nodes erweitern", Position)
                Position += 1
                BtnExpandCollapse.ImageScaling = ToolStripItemImageScaling.None

            Case ModeButtons.Zwei
                BtnExpand = AddBtn(My.Resources.Expand_9x9, "Expand", "alle Nodes erweitern", Position)
                Position += 1
                BtnCollapse = AddBtn(My.Resources.Collaps_9x9, "Collapse", "alle Nodes schließen", Position)
                Position += 1

        End Select

        If Position < ToolStrip.Items.Count - 1 Then ToolStrip.Items.Insert(Position, New ToolStripSeparator)

    End Sub

    Public Enum ModeButtons
        Ein
        Zwei
    End Enum

    Private Function AddBtn(Image As System.Drawing.Image, Text As String, Tooltip As String, Pos As Integer) As System.Windows.Forms.ToolStripButton

        Dim newButton As New System.Windows.Forms.ToolStripButton(Text, Image)
        newButton.Text = Text
        newButton.DisplayStyle = Windows.Forms.ToolStripItemDisplayStyle.Image
        newButton.ImageScaling = Windows.Forms.ToolStripItemImageScaling.None
        newButton.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        newButton.AutoSize = False
        ' Fixed width is the image width plus 4, for example 13 pixels for a 9-pixel image.
        newButton.Width = Image.Width + 4
        newButton.ToolTipText = Tooltip

        ' A position past the last index appends the button instead of inserting it.
        If Pos > ToolStrip.Items.Count - 1 Then ToolStrip.Items.Add(newButton) Else ToolStrip.Items.Insert(Pos, newButton)

        Return newButton

    End Function

    Private Sub DoExpandCollaps()

        ' IsCollapsed has already been flipped when this runs: True expands every item and
        ' switches the button to the collapse image, False collapses and shows the expand image.
        If IsCollapsed Then
            DoExpand()

            BtnExpandCollapse.Image = My.Resources.Collaps_9x9
            BtnExpandCollapse.ToolTipText = "alle Schießen"

        Else
            DoCollapse()

            BtnExpandCollapse.Image = My.Resources.Expand_9x9
            BtnExpandCollapse.ToolTipText = "alle Erweitern"

        End If

    End Sub

    Private Sub DoExpand()
        PropertyGrid.ExpandAllGridItems()
    End Sub

    Private Sub DoCollapse()
        PropertyGrid.CollapseAllGridItems()

        DoExpandFirstCategoryWennNur1Row()

    End Sub

    ''' <summary>
    ''' Walks from the selected item up to the root and, if the root has between one and nine
    ''' children, expands the first. With three categories the first reopens; with ten or more, or
    ''' with nothing selected, the grid stays fully collapsed.
    ''' </summary>
    Private Sub DoExpandFirstCategoryWennNur1Row()

        Dim GridItem = PropertyGrid.SelectedGridItem
        If GridItem Is Nothing Then Exit Sub

        Do Until GridItem.Parent Is Nothing

            GridItem = GridItem.Parent

        Loop

        If GridItem Is Nothing Then Exit Sub
        If GridItem.GridItems.Count <= 0 Then Exit Sub
        If GridItem.GridItems.Count >= 10 Then Exit Sub

        GridItem.GridItems(0).Expanded = True

    End Sub

End Class
End Namespace
