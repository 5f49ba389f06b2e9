' Adds custom entries to a form's Windows system menu and dispatches their commands. Callers
' register buttons and separators in Menues, then call ToForm once the window handle exists to
' insert them through user32. Each window message is forwarded to CheckWndProcForMyMenue, which
' runs the Action whose WParam matches a WM_SYSCOMMAND. Bitmaps are turned into GDI handles once
' per Bitmap, cached, and deleted when the form's handle is destroyed.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace WinForms.Helpers
Public Class FormContextmenuHelper

#Region "COntextmenue"
  ''' <summary>
  ''' Describes one menu entry. An entry without an Action counts as a separator.
  ''' </summary>
  Public Class cMenu
    Public Sub New(Position As Integer, Text As String, WParam As Integer, Action As Action, Bitmap As Bitmap)
      Me.Text = Text
      Me.WParam = WParam
      Me.Action = Action
      Me.Position = Position
      Me.Bitmap = Bitmap
      If (Bitmap IsNot Nothing) Then
        ' The pixel at (1,1) is treated as background and made transparent, which changes the
        ' caller's Bitmap object itself.
        Dim k = Bitmap.GetPixel(1, 1)
        Bitmap.MakeTransparent(k)
      End If
    End Sub
    ''' <summary>
    ''' Separator entry: Action stays Nothing, so IsSeparator is true, and Bitmap stays Nothing, so
    ''' no image is attached.
    ''' </summary>
    Public Sub New(Position As Integer)
      Me.Text = String.Empty
      Me.WParam = 0
      Me.Action = Nothing
      Me.Position = Position
    End Sub
    Property Text As String
    Property WParam As Integer
    Property Action As Action
    Property Position As Integer
    Public Property Bitmap As Bitmap
    ReadOnly Property IsSeparator As Boolean
      Get
        Return Action Is Nothing
      End Get
    End Property
  End Class
  ''' <summary>
  ''' ToForm inserts entries in list order, each at its own Position, so later inserts shift earlier
  ''' ones: two entries both at position 0 end up in reverse order.
  ''' </summary>
  ReadOnly Property Menues As New List(Of cMenu)
  ''' <summary>
  ''' One GDI handle per distinct Bitmap instance, so entries sharing a Bitmap reuse the same
  ''' handle.
  ''' </summary>
  Private ReadOnly BitmapHandles As New Dictionary(Of Bitmap, IntPtr)

  Public Function AddMenuButton(Position As Integer, Text As String, WParam As Integer, Action As Action, Bitmap As Bitmap) As cMenu
    Dim m As New cMenu(Position, Text, WParam, Action, Bitmap)
    Menues.Add(m)
    Return m
  End Function

  Public Function AddSeparator(Position As Integer) As cMenu
    Dim m As New cMenu(Position)
    Menues.Add(m)
    Return m
  End Function

  Private Const WM_SYSCOMMAND As Integer = &H112
  Private Const MF_SEPARATOR As Integer = &H800
  Private Const MF_BYPOSITION As Integer = &H400
  Private Const MF_STRING As Integer = &H0
  Const IDM_EDITFUNDS = 1000 ' System menu EditFunds command
  Const IDM_ANALYZE = 1001 ' System menu Analyze command

  <DllImport("user32.dll")>
  Private Shared Function GetSystemMenu(hWnd As IntPtr, bRevert As Boolean) As IntPtr
  End Function

  <DllImport("user32.dll")>
  Private Shared Function InsertMenu(hMenu As IntPtr, wPosition As Integer, wFlags As Integer, wIDNewItem As Integer, lpNewItem As String) As Boolean
  End Function

  <DllImport("user32.dll", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
  Public Shared Function SetMenuItemBitmaps(ByVal hMenu As IntPtr, ByVal nPosition As IntPtr, ByVal wFlags As Integer, ByVal hBitmapUnchecked As System.IntPtr, ByVal hBitmapChecked As System.IntPtr) As Integer
  End Function

  <DllImport("gdi32.dll")>
  Private Shared Function DeleteObject(hObject As IntPtr) As Boolean
  End Function


  ''' <summary>
  ''' Registers a centering entry for F. An omitted Action defaults to DoCenter and an omitted
  ''' Bitmap to a bundled icon. Only one form is remembered, so a later call replaces F.
  ''' </summary>
  Public Function AddMenuButtonCenter(F As Form,
                                      Optional Position As Integer = 0,
                                      Optional Text As String = "Zentrieren",
                                      Optional WParam As Integer = IDM_Center,
                                      Optional Action As Action = Nothing,
                                      Optional Bitmap As Bitmap = Nothing) As cMenu
    Form = F
    If Action Is Nothing Then
      Action = AddressOf DoCenter
    End If
    If Bitmap Is Nothing Then
      Bitmap = My.Resources.layout_center_16
    End If
    Return AddMenuButton(Position, Text, WParam, Action, Bitmap)
  End Function
  Const IDM_Center = 1000
  Dim Form As Form
  ''' <summary>
  ''' Centers the remembered form on its owner's bounds, or on the primary screen's bounds when it
  ''' has no owner.
  ''' </summary>
  Private Sub DoCenter()
    Dim R1 As Rectangle = If(Form.Owner Is Nothing,
                                Screen.PrimaryScreen.Bounds,
                                Form.Owner.Bounds)
    FktForms.CenterToBounds(Form, R1)
  End Sub

  Public Sub ToForm(Form As Form)
    ' Without a handle the form has no system menu yet, so nothing is inserted and the call must
    ' be repeated after handle creation.
    If Form.IsHandleCreated = False Then Return
    Dim hSystemMenu As IntPtr
    Try
      hSystemMenu = GetSystemMenu(Form.Handle, False)
    Catch ex As Exception
      Return
    End Try

    For Each m In Menues
      ' Separators get MF_SEPARATOR. Text items get only MF_BYPOSITION, since MF_STRING is zero.
      Dim s = If(m.IsSeparator, MF_SEPARATOR Or MF_BYPOSITION, MF_BYPOSITION)
      If InsertMenu(hSystemMenu, m.Position, s, m.WParam, m.Text) Then
        If Not m.Bitmap Is Nothing Then
          Dim ptr As IntPtr
          If Not BitmapHandles.TryGetValue(m.Bitmap, ptr) Then
            ' The destroy handler is attached only when the cache goes from empty to filled, so a
            ' later bitmap does not attach it again.
            If BitmapHandles.Count = 0 Then AddHandler Form.HandleDestroyed, AddressOf Form_HandleDestroyed
            ptr = m.Bitmap.GetHbitmap()
            BitmapHandles.Add(m.Bitmap, ptr)
          End If
          ' The position is passed as an IntPtr to match the declaration. The same handle serves
          ' as both the checked and the unchecked image.
          Dim l = CType(m.Position, IntPtr)
          SetMenuItemBitmaps(hSystemMenu, l, MF_BYPOSITION, ptr, ptr)
        End If
      End If
    Next
  End Sub

  ''' <summary>
  ''' The menu shows the bitmap handles as long as the window lives; they are deleted with it.
  ''' </summary>
  Private Sub Form_HandleDestroyed(sender As Object, e As EventArgs)
    RemoveHandler DirectCast(sender, Form).HandleDestroyed, AddressOf Form_HandleDestroyed
    For Each ptr In BitmapHandles.Values
      DeleteObject(ptr)
    Next
    BitmapHandles.Clear()
  End Sub

  ''' <summary>
  ''' Meant to be called from the form's WndProc. It returns True when a registered entry consumed
  ''' the message, and False for every other message.
  ''' </summary>
  Public Function CheckWndProcForMyMenue(ByRef m As Message) As Boolean
    If (m.Msg = WM_SYSCOMMAND) Then
      Dim wParam As Integer = m.WParam.ToInt32()
      For Each menu In Menues
        If menu.WParam = wParam Then
          menu.Action.Invoke()
          Return True
        End If
      Next
    End If
    Return False
  End Function

#End Region

End Class
End Namespace
