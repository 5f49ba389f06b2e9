Imports System.Runtime.CompilerServices

Namespace Extensions
    Public Module ExtensionsToolStripItemCollection

        ''' <summary>
        ''' Add ToolStripSeparator
        ''' </summary>
        ''' <param name="Value">ToolStripItemCollection</param>
        ''' <returns>the Added Separator</returns>
        <Extension>
        Public Function AddSeparator(ByRef Value As ToolStripItemCollection) As ToolStripSeparator

            Dim Separator = New ToolStripSeparator()
            Value.Add(Separator)
            Return Separator

        End Function

        ''' <summary>
        ''' Add a Button to Menu/ToolStrip
        ''' </summary>
        ''' <param name="Value">ToolStripItemCollection</param>
        ''' <param name="onClick">onClick Event - for example Somecontrol_Click, you can also write inline function
        ''' (Function(Sender, e) SomeSub()</param>
        ''' <param name="text">Text to display next to the Icon</param>
        ''' <param name="image"></param>
        ''' <param name="Tag">Tag of ToolStripMenuItem</param>
        ''' <param name="Checked">Define whether the button should have check feature</param>
        ''' <param name="ToolTipText">Tooltip for this button</param>
        ''' <param name="Name">Name of this Button</param>
        ''' <returns></returns>
        <Extension>
        Public Function AddBtn(ByRef Value As ToolStripItemCollection, text As String, onClick As EventHandler,
                               Optional image As Image = Nothing,
                               Optional Tag As Object = Nothing, Optional Checked As Boolean = False,
                               Optional ToolTipText As String = "",
                               Optional Name As String = Nothing) As ToolStripMenuItem

            ' The constructor attaches onClick to Click. image may be Nothing, giving a text-only
            ' item.
            Dim ReturnMenu As New ToolStripMenuItem(text, image, onClick)
            ReturnMenu.Name = Name
            ReturnMenu.Tag = Tag
            ReturnMenu.Checked = Checked
            ReturnMenu.ToolTipText = ToolTipText
            ' With AutoToolTip on, an empty ToolTipText makes the item show its Text as the
            ' tooltip.
            ReturnMenu.AutoToolTip = True

            Value.Add(ReturnMenu)
            Return ReturnMenu

        End Function

        ''' <summary>
        ''' Add ToolStripComboBox to Menu/ToolStrip
        ''' </summary>
        ''' <param name="Tag">Tag of the ToolStripComboBox</param>
        ''' <param name="ToolTipText">Tooltip for this combo box</param>
        ''' <param name="Name">Name of this combo box</param>
        ''' <returns></returns>
        <Extension>
        Public Function AddCombo(ByRef Value As ToolStripItemCollection,
                                 Optional Items As IEnumerable = Nothing, Optional SelectedItem As Object = Nothing,
                                 Optional SelectedIndexChanged As EventHandler = Nothing,
                                 Optional Tag As Object = Nothing,
                                 Optional ToolTipText As String = "",
                                 Optional Name As String = Nothing,
                                 Optional ComboBoxStyle As ComboBoxStyle = ComboBoxStyle.DropDownList) As ToolStripComboBox

            ' This constructor overload sets the Name property from Name.
            Dim ReturnCombo As New ToolStripComboBox(Name)
            ReturnCombo.Tag = Tag
            ReturnCombo.ToolTipText = ToolTipText
            ' Items must be filled before SelectedItem is set, or the item cannot be found in the
            ' list.
            If Not Items Is Nothing Then
                For Each item In Items
                    ReturnCombo.Items.Add(item)
                Next
            End If
            If Not SelectedItem Is Nothing Then
                ReturnCombo.SelectedItem = SelectedItem
            End If
            ReturnCombo.AutoToolTip = True
            ' The default DropDownList limits input to the listed items. Other styles allow free
            ' text.
            ReturnCombo.DropDownStyle = ComboBoxStyle
            Value.Add(ReturnCombo)

            ' The handler is attached only after the initial selection, so setting SelectedItem
            ' above never raises the caller's SelectedIndexChanged.
            If Not SelectedIndexChanged Is Nothing Then
                AddHandler ReturnCombo.SelectedIndexChanged, SelectedIndexChanged
            End If

            Return ReturnCombo
        End Function

    End Module
End Namespace
