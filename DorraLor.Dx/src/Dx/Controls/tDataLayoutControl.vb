' Extends the DevExpress DataLayoutControl with a custom customization form, a global "created"
' notification and extra context-menu entries. Right-clicking a splitter offers to centre it or
' type a new position. A separate entry, shown only when FktPcInfo.IsDevPc is true, dumps the
' layout XML. Splitter geometry comes from helper properties that measure along the splitter's
' axis: the parent group's height for horizontal splitters and its width otherwise, less padding.
' The menu entries carry the splitter in the item's Tag, and the handlers read it back from there.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.HitInfo
Imports DorraLor.Extensions

Namespace Dx.Controls
   Public Class tDataLayoutControl
      Inherits DevExpress.XtraDataLayout.DataLayoutControl
      Public Sub New()
      End Sub

      Protected Overrides Sub OnHandleCreated(e As EventArgs)
         ' The custom form is registered before the base handle-creation logic runs.
         RegisterUserCustomizationForm(GetType(Forms.fCustomizationForm))
         If Not Extensions.ExtensionsControl.IsDesignerHosted(Me) Then WinForms.GlobalEvents.OnMessageControlCreated(Me)
         MyBase.OnHandleCreated(e)
      End Sub

#Region "Justierung Splitter"

#Region "Splitter Dimensionen Position "
      ''' <summary>
      ''' Default indexer, used as Me(spl). Example: a horizontal splitter in a group 400 high with
      ''' 20 padding height gives 380.
      ''' </summary>
      Default Friend ReadOnly Property SplitterParentWidthHeigth(SPL As SplitterItem) As Integer
         Get
            Dim LG = SPL.Parent
            Return If(SPL.IsHorizontal,
                           LG.Height - LG.Padding.Height,
                           LG.Width - LG.Padding.Width)
         End Get
      End Property
      Private ReadOnly Property SplitterCenter(SPL As SplitterItem) As Integer
         Get
            ' CInt uses banker's rounding. Example: 380 gives 190, and 381 gives 190.5, which
            ' rounds to 190.
            Return CInt(SplitterParentWidthHeigth(SPL) / 2)
         End Get
      End Property
      Private Property SplitterPosition(SPL As SplitterItem) As Integer
         Get
            ' A horizontal splitter moves along Y, a vertical one along X.
            Return If(SPL.IsHorizontal, SPL.Y, SPL.X)
         End Get
         Set(value As Integer)
            If SPL.IsHorizontal Then
               SPL.Y = value
            Else
               SPL.X = value
            End If
         End Set
      End Property
#End Region

#Region "PopupMenu Dx"
      Private Sub tLayoutControl_PopupMenuShowing(sender As Object, e As DevExpress.XtraLayout.PopupMenuShowingEventArgs) Handles Me.PopupMenuShowing
         Dim hm = New Helpers.DXPopupMenuHelper(e.Menu)
         ' Splitter entries are added only for item, text or customization-handle hits on a
         ' SplitterItem. The XML entry below does not depend on the hit.
         Select Case e.HitInfo.HitType
            Case LayoutItemHitTest.Item, LayoutItemHitTest.Text, LayoutItemHitTest.CustomizationHandle
               Dim it = e.HitInfo.Item
               If it Is Nothing Then Exit Select
               Select Case True
                  Case GetType(SplitterItem).IsAssignableFrom(e.HitInfo.Item.GetType)
                     Dim spl = CType(it, SplitterItem)
                     ' The splitter is passed as the item's data so the click handler can recover
                     ' it from the menu item's Tag.
                     Dim mi = hm.Add_ButtonItem("Zentrieren (" & SplitterCenter(spl) & ")", Nothing, Nothing, 0, False, AddressOf DoSetSplitterCenter, spl)
                     mi.Image = If(spl.IsHorizontal, My.Resources.alignverticalcenter_16, My.Resources.alignverticalcenter_16)
                     mi = hm.Add_ButtonItem("Setze Position (" & SplitterPosition(spl) & ")", Nothing, My.Resources.Splitter_16, 0, False, AddressOf DoSetSplitterPosition, spl)
                  Case Else
               End Select
            Case Else
         End Select
         If FktPcInfo.IsDevPc Then
            hm.Add_ButtonItem("zeige Xml-String", Nothing, My.Resources.ExportXML_16, 0, False, AddressOf DoShowXmlString, Nothing)
         End If
      End Sub
      Private Sub DoSetSplitterCenter(sender As Object, e As EventArgs)
         Dim spl = CType(CType(sender, DXMenuItem).Tag, DevExpress.XtraLayout.SplitterItem)
         SplitterPosition(spl) = SplitterCenter(spl)
      End Sub

      Private Sub DoSetSplitterPosition(sender As Object, e As EventArgs)
         Dim spl = CType(CType(sender, DXMenuItem).Tag, DevExpress.XtraLayout.SplitterItem)
         Dim akPos = SplitterPosition(spl)
         Dim inputBoxArgs = New XtraInputBoxArgs
         Dim SE As New SpinEdit
         SE.Properties.IsFloatValue = False
         ' The spin editor allows whole numbers from 10 to the splitter axis size minus 10.
         ' Example: an axis size of 380 gives 10 to 370.
         SE.Properties.MinValue = 10
         SE.Properties.MaxValue = Me(spl) - 10
         inputBoxArgs.Caption = "Neue Splitterposition"
         inputBoxArgs.Prompt = "Position ([MAX]-[MIN]):".RplN("[MAX]", SE.Properties.MinValue.ToString, "[MIN]", SE.Properties.MaxValue.ToString)
         inputBoxArgs.DefaultButtonIndex = 0
         inputBoxArgs.Editor = SE
         SE.EditValue = akPos
         inputBoxArgs.Owner = Me
         inputBoxArgs.DefaultResponse = akPos
         ' The dialog result is converted to text and parsed. Any non-integer result leaves the
         ' splitter unchanged.
         Dim st = Convert.ToString(XtraInputBox.Show(inputBoxArgs))
         Dim ns As Integer
         ' The splitter is moved only when the parsed value differs from the current position.
         If Integer.TryParse(st, ns) Then If akPos <> ns Then SplitterPosition(spl) = ns
      End Sub

      Private Overloads Sub DoShowXmlString(sender As Object, e As EventArgs)
         ' Routes the parameterless overload through ExtensionsControlDx.TrySub.
         Extensions.ExtensionsControlDx.TrySub(Me, AddressOf DoShowXmlString, True, Nothing)
      End Sub
      Private Overloads Sub DoShowXmlString()
         ' Serializes the current layout to an XML string and opens that text in notepad.exe.
         Dim S = Extensions.ExtensionsLayoutControl.SaveLayoutToXmlString(Me)
         WinForms.FktApi.NotePad_Open_mit_Text(S, 5, "notepad.exe")
      End Sub

#End Region

#End Region

#Region "ToString"
      ''' <summary>
      ''' Prefixes the control's Name to the base description.
      ''' </summary>
      Overrides Function ToString() As String
         Return Me.Name & " - " & MyBase.ToString()
      End Function

#End Region


   End Class
End Namespace
