' Shows any object in a modal dialog as a PropertyGrid on its own tab, so users can browse its
' properties. SetDaten adds a tab for the object and, when the object is a DataRowView, calls
' itself again to add a second tab for the underlying DataRow. Right-clicking a property row that
' holds a reference type opens a context menu, and its item opens another dialog for that value
' through Show_Props. The OK button records acceptance in resUebernommen unless a
' ClickedUeberommen handler cancels it.
Option Explicit On

Namespace WinForms.Forms
Public Class fShowProps
  ''' <summary>
  ''' Only btn_OK_Click sets this, so it stays False when the dialog is closed any other way or when
  ''' a handler cancels.
  ''' </summary>
  Public resUebernommen As Boolean = False
  ''' <summary>
  ''' Holds the latest context menu so that the previous one is disposed when a new right-click
  ''' creates another.
  ''' </summary>
  Private mCms As ContextMenuStrip
  ''' <summary>
  ''' A handler can set Cancel to keep the dialog open, which also resets resUebernommen to False.
  ''' </summary>
  Public Event ClickedUeberommen(Sender As fShowProps, e As System.ComponentModel.CancelEventArgs)

  Public Shared Function Show_Props( _
    ByVal Objekt As Object, _
    Optional ByVal Owner As IWin32Window = Nothing, _
    Optional ByVal UE As String = "", _
    Optional ByVal MitUebernehmen As Boolean = False) As Boolean
    Dim f As New fShowProps()
    f._Show(Objekt, Owner, UE, MitUebernehmen)
    ' ShowDialog blocks until the dialog closes, and resUebernommen is a plain Boolean field, so
    ' reading it after Dispose still returns the value set while the dialog was shown.
    f.Dispose()
    Return f.resUebernommen
  End Function

  Public Shared Function Show_PropsByRef( _
    ByRef Objekt As Object, _
    Optional ByVal Owner As IWin32Window = Nothing, _
    Optional ByVal UE As String = "", _
    Optional ByVal MitUebernehmen As Boolean = False) As Boolean
    Dim f As New fShowProps()
    f._ShowByRef(Objekt, Owner, UE, MitUebernehmen)
    f.Dispose()
    Return f.resUebernommen
  End Function

  Public Sub _Show(
    ByVal Objekt As Object, _
    Optional ByVal Owner As IWin32Window = Nothing, _
    Optional ByVal UE As String = "", _
    Optional ByVal MitUebernehmen As Boolean = False)
    If UE <> "" Then
      Me.Text = UE
    End If
    SetDaten(Objekt)
    FktControls.Visiblen(MitUebernehmen, btn_OK, btnCancel)
    ShowDialog(Owner)
  End Sub

  Public Sub _ShowByRef(
    ByRef Objekt As Object, _
    Optional ByVal Owner As IWin32Window = Nothing, _
    Optional ByVal UE As String = "", _
    Optional ByVal MitUebernehmen As Boolean = False)
    If UE <> "" Then
      Me.Text = UE
    End If
    SetDaten(Objekt)
    FktControls.Visiblen(MitUebernehmen, btn_OK, btnCancel)
    ShowDialog(Owner)
  End Sub

  Private Sub SetDaten(ByVal Objekt As Object)
    ' With Nothing no tab is added, but the dialog still opens.
    If Objekt Is Nothing Then Exit Sub
    AddObjectToTabControl(Objekt)

    Dim Typ As Type = Objekt.GetType
    Select Case True
      ' Example: a DataRowView yields two tabs, "DataRowView" and then "DataRow".
      Case GetType(System.Data.DataRowView).IsAssignableFrom(Typ)
        SetDaten(CType(Objekt, System.Data.DataRowView).Row)
      Case Else
    End Select
  End Sub

  Private Sub btn_OK_Click( _
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles btn_OK.Click
    resUebernommen = True
    Dim c As New ComponentModel.CancelEventArgs
    RaiseEvent ClickedUeberommen(Me, c)
    If c.Cancel = True Then
      resUebernommen = False
      Exit Sub
    End If
    Me.Close()
  End Sub

  Private Sub AddObjectToTabControl(ByVal Ob As Object)
    Dim xT = Ob.GetType
    ' The tab caption is the short name of the runtime type, independent of the window caption UE.
    Dim t As New TabPage(xT.Name)

    Dim p As New PropertyGrid

    p.SelectedObject = Ob
    t.Controls.Add(p)
    p.Dock = DockStyle.Fill
    Me.TabControl1.TabPages.Add(t)

    Dim EH_Mouse As MouseEventHandler = AddressOf Eh_MouseClick

    ' The right-click handler goes on the grid's inner child whose type name is PropertyGridView,
    ' because mouse clicks land there rather than on the PropertyGrid itself.
    For Each C As Control In p.Controls
      Select Case C.GetType.Name
        Case "PropertyGridView"
          AddHandler C.MouseClick, EH_Mouse
        Case Else
      End Select
    Next
  End Sub

  Public Sub Init_BTN_Tmp(ByVal Text As String)
    Me.btn_User.Visible = True
    Me.btn_User.Text = Text
  End Sub

  Private Sub Eh_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    If e.Button = Windows.Forms.MouseButtons.Right Then
      FktTry.TrySub2(sender, AddressOf DoGPgClick, sender, e, True, Nothing)
    End If

  End Sub

  Private Sub DoGPgClick(ByVal oSender As Object, ByVal oE As Object)
    Dim sender As Control = oSender
    Dim e As System.Windows.Forms.MouseEventArgs = oE

    Dim xT = sender.GetType
    Select Case xT.Name
      Case "PropertyGridView"
        Dim PG As PropertyGrid = TryCast(sender.Parent, PropertyGrid)
        If PG IsNot Nothing Then
          Dim SGI As GridItem = PG.SelectedGridItem
          ' Only property rows and array-element rows qualify; category headers and other row
          ' kinds are ignored.
          Select Case SGI.GridItemType
            Case System.Windows.Forms.GridItemType.Property, System.Windows.Forms.GridItemType.ArrayValue
              If SGI.Label <> String.Empty Then
                Dim PropertyType = SGI.PropertyDescriptor.PropertyType
                ' Value types such as Integer or DateTime get no menu, while reference types,
                ' including String, offer a nested view.
                If PropertyType.IsValueType = False Then
                  Dim cms As New ContextMenuStrip
                  If mCms IsNot Nothing Then mCms.Dispose()
                  mCms = cms
                  Dim tsi = cms.Items.Add("zeige Inhalt von: " & SGI.Label, My.Resources.nav_right_blue_16, AddressOf EhShowDetail)
                  ' The grid item is stored in Tag so that DoShowDetail can read its Value and
                  ' Label when the item is clicked.
                  tsi.Tag = SGI
                  cms.Show(sender, e.Location)
                End If
              End If

            Case Else
          End Select
        End If
      Case Else
    End Select
  End Sub

  Private Sub EhShowDetail(ByVal sender As Object, ByVal e As System.EventArgs)
    FktTry.TrySub1(Me, AddressOf DoShowDetail, sender, True, Nothing)
  End Sub

  Private Sub DoShowDetail(ByVal sender As Object)
    Dim mnu As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
    Dim SGI As GridItem = DirectCast(mnu.Tag, GridItem)
    ' The nested dialog is owned by this form, titled with the property label and shown without
    ' the OK option, and its result is discarded.
    Show_Props(SGI.Value, Me, SGI.Label, False)
  End Sub
End Class

Public Class FormsArgumentsIn

End Class

Public Class FormsArgumentsOut

End Class
End Namespace
