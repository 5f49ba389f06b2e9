' Extends the DevExpress layout control so that each restore from registry, stream or XML that
' completes without throwing raises LayoutRestored. When its handle is created it registers a
' custom customization form and, outside the designer, reports itself through a global event.
' Right-clicking a splitter adds two menu commands: centre it within its parent group, or type in
' an exact position. On developer machines the menu also shows the layout XML in Notepad and the
' properties of the clicked item. All splitter helpers follow one rule: a horizontal splitter uses
' Y and its parent's height, a vertical one uses X and its parent's width.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Customization
Imports DevExpress.XtraLayout.HitInfo
Imports DevExpress.XtraLayout.Utils
Imports DorraLor.Dx.Forms
Imports DorraLor.Dx.Helpers
Imports DorraLor.Extensions
Imports DorraLor.WinForms
Imports DorraLor.WinForms.Forms
Imports System.ComponentModel
Imports System.IO

Namespace Dx.Controls
<DefaultEvent("LayoutRestored")>
Public Class tLayoutControl
    Inherits LayoutControl
    Public Event LayoutRestored(Sender As tLayoutControl, ByVal e As EventArgs)

#Region "Öffnen persönl. Layouts"
    ''' <summary>
    ''' Exceptions from the base restore are swallowed in all three overrides, so a failed restore
    ''' leaves the current layout and does not raise LayoutRestored.
    ''' </summary>
    Public Overrides Sub RestoreLayoutFromRegistry(ByVal path As String)
        Try
            MyBase.RestoreLayoutFromRegistry(path)
            OnLayoutRestored()
        Catch ex As Exception
        End Try
    End Sub

    Public Overrides Sub RestoreLayoutFromStream(ByVal stream As Stream)
        Try
            MyBase.RestoreLayoutFromStream(stream)
            OnLayoutRestored()
        Catch ex As Exception
            Dim i As Integer
            i = 0
        End Try
    End Sub

    Public Overrides Sub RestoreLayoutFromXml(ByVal xmlFile As String)
        Try
            MyBase.RestoreLayoutFromXml(xmlFile)
            OnLayoutRestored()
        Catch ex As Exception
        End Try
    End Sub



#End Region
    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        RegisterUserCustomizationForm(GetType(fCustomizationForm))
        ' Design-time instances are not announced through the global event.
        If Not Me.IsDesignerHosted Then
            Global.DorraLor.WinForms.GlobalEvents.OnMessageControlCreated(Me)
        End If

        MyBase.OnHandleCreated(e)
    End Sub
    Private Sub tLayoutControl_PopupMenuShowing(ByVal sender As Object, e As PopupMenuShowingEventArgs) Handles Me.PopupMenuShowing
        Dim menu As DXPopupMenuHelper

        menu = New DXPopupMenuHelper(e.Menu)

        ' Only clicks on an item, its control area or its text area can get splitter commands;
        ' other hit types go straight to the developer entries.
        Select Case e.HitInfo.HitType
            Case LayoutItemHitTest.Item,
                  LayoutItemHitTest.ControlsArea,
                  LayoutItemHitTest.TextArea
                Dim item As BaseLayoutItem
                item = e.HitInfo.Item

                If item IsNot Nothing Then
                    Select Case True
                        ' IsAssignableFrom also accepts subclasses of SplitterItem.
                        Case GetType(SplitterItem).IsAssignableFrom(e.HitInfo.Item.GetType)
                            Dim SPL_Item As SplitterItem

                            SPL_Item = item

                            Dim BT As DXMenuItem

                            ' The captions show values computed when the menu opens, and the
                            ' splitter passed here is read back from the menu item's Tag by the
                            ' handlers.
                            BT = menu.Add_ButtonItem("Zentrieren (" & SplitterCenter(SPL_Item) & ")", Nothing, Nothing, 0, False, AddressOf DoSetSplitterCenter, SPL_Item)
                            BT.Image = If(SPL_Item.IsHorizontal, My.Resources.alignverticalcenter_16, My.Resources.alignverticalcenter_16)

                            BT = menu.Add_ButtonItem("Setze Position (" & SplitterPosition(SPL_Item) & ")", Nothing, My.Resources.Splitter_16, 0, False, AddressOf DoSetSplitterPosition, SPL_Item)

                    End Select
                End If

        End Select

        If FktPcInfo.IsDevPc Then
            Dim mi As DXMenuItem
            mi = menu.Add_ButtonItem("zeige Xml-String", Nothing, My.Resources.ExportXML_16, 0, False, AddressOf DoShowXmlString, Nothing)

            mi = menu.Add_ButtonItem("zeige Item-Info", Nothing, My.Resources.info_16, 0, False, AddressOf DoShowItemInfo, Nothing)
            ' The popup arguments are kept in Tag so that DoShowItemInfo can still reach the
            ' clicked item after the menu has closed.
            mi.Tag = e

        End If

    End Sub

    Private Sub DoSetSplitterCenter(ByVal sender As Object, ByVal e As EventArgs)
        Dim SPL_Item As SplitterItem

        SPL_Item = DirectCast(sender, DXMenuItem).Tag

        ' For example, a parent group 400 high with a padding height of 20 gives a centre of 190,
        ' so a horizontal splitter's Y becomes 190.
        SplitterPosition(SPL_Item) = SplitterCenter(SPL_Item)

    End Sub

    Private Sub DoSetSplitterPosition(ByVal sender As Object, ByVal e As EventArgs)
        Dim SPL_Item As SplitterItem

        SPL_Item = DirectCast(sender, DXMenuItem).Tag

        Dim akPos As Integer
        akPos = SplitterPosition(SPL_Item)

        Dim inputBoxArgs As DevExpress.XtraEditors.XtraInputBoxArgs = New DevExpress.XtraEditors.XtraInputBoxArgs()
        Dim sp1 As SpinEdit = New SpinEdit()

        sp1.Properties.IsFloatValue = False
        sp1.Properties.MinValue = 10
        ' The upper limit stays 10 below the usable parent extent. A usable width of 380 allows at
        ' most 370.
        sp1.Properties.MaxValue = Me(SPL_Item) - 10

        inputBoxArgs.Caption = "Neue Splitterposition"
        inputBoxArgs.Prompt = "Position ([MAX]-[MIN]):".RplN("[MAX]", sp1.Properties.MinValue.ToString, "[MIN]", sp1.Properties.MaxValue.ToString)
        inputBoxArgs.DefaultButtonIndex = 0
        inputBoxArgs.Editor() = sp1
        sp1.EditValue = akPos
        inputBoxArgs.Owner = Me
        inputBoxArgs.DefaultResponse = akPos
        Dim s1 As String

        ' Cancelling yields Nothing, which Convert.ToString turns into an empty string. TryParse
        ' then fails and the splitter does not move.
        s1 = Convert.ToString(XtraInputBox.Show(inputBoxArgs))


        Dim n As Integer

        If Integer.TryParse(s1, n) Then
            ' An unchanged value leaves the splitter untouched.
            If Not akPos = n Then
                SplitterPosition(SPL_Item) = n
            End If
        End If

    End Sub

    Private Sub DoShowXmlString(ByVal sender As Object, ByVal e As EventArgs)
        Me.TrySub(AddressOf DoShowXmlString, True, Nothing)
    End Sub

    Private Sub DoShowXmlString()
        Dim XmlString As String

        XmlString = Me.SaveLayoutToXmlString

        WinForms.FktApi.NotePad_Open_mit_Text(XmlString, 5, "notepad.exe")

    End Sub

    Private Sub DoShowItemInfo(ByVal sender As Object, ByVal e As EventArgs)
        Me.TrySub1(AddressOf DoShowItemInfo, sender, True, Nothing)
    End Sub
    Private Sub DoShowItemInfo(ByVal sender As Object)
        Dim Mi As DXMenuItem
        Dim EventArgs As PopupMenuShowingEventArgs
        Dim lItem As BaseLayoutItem

        Mi = TryCast(sender, DXMenuItem)
        ' This relies on the Tag set when the menu was built.
        EventArgs = TryCast(Mi.Tag, PopupMenuShowingEventArgs)
        lItem = EventArgs.HitInfo.Item
        fShowProps.Show_Props(lItem, Me, "", False)
    End Sub

    Public Overrides Function ToString() As String
        Return MyBase.Name & " - " & MyBase.ToString

    End Function

    ''' <summary>
    ''' As the default property, Me(SPL) returns the usable extent of the splitter's parent group
    ''' along its axis: height minus padding height for horizontal splitters, width minus padding
    ''' width otherwise.
    ''' </summary>
    Friend Default ReadOnly Property SplitterParentWidthHeigth(ByVal SPL As SplitterItem) As Integer
        Get
            Dim LG As LayoutGroup

            LG = SPL.Parent

            If SPL.IsHorizontal Then
                Return LG.Height - LG.Padding.Height
            Else
                Return LG.Width - LG.Padding.Width
            End If

        End Get
    End Property

    Private ReadOnly Property SplitterCenter(ByVal SPL As SplitterItem) As Integer
        Get
            ' The / operator gives a Double, and converting it to Integer uses banker's rounding.
            ' A usable extent of 381 gives 190.5, which becomes 190.
            Return SplitterParentWidthHeigth(SPL) / 2
        End Get
    End Property

    ''' <summary>
    ''' Reading and writing go through the same axis test, so a value from the getter can be written
    ''' back unchanged.
    ''' </summary>
    Private Property SplitterPosition(ByVal SPL As SplitterItem) As Integer
        Get
            If SPL.IsHorizontal Then
                Return SPL.Y
            Else
                Return SPL.X
            End If
        End Get
        Set(value As Integer)
            If SPL.IsHorizontal Then
                SPL.Y = value
            Else
                SPL.X = value
            End If

        End Set
    End Property
    ''' <summary>
    ''' Names are compared exactly. Every matching item is returned, so duplicates all appear, and
    ''' if nothing matches the result is an empty list rather than Nothing.
    ''' </summary>
    Public Function Hole_Alle_Mit_Name(Name As String) As List(Of BaseLayoutItem)
        Dim Item As BaseLayoutItem
        Dim Res As List(Of BaseLayoutItem)

        Res = New List(Of BaseLayoutItem)


        For Each Item In Me.Items
            If Item.Name = Name Then
                Res.Add(Item)
            End If
        Next

        Hole_Alle_Mit_Name = Res

    End Function

    ''' <summary>
    ''' Reached only after a base restore has returned normally.
    ''' </summary>
    Private Sub OnLayoutRestored()
        RaiseEvent LayoutRestored(Me, EventArgs.Empty)
    End Sub


End Class
End Namespace
