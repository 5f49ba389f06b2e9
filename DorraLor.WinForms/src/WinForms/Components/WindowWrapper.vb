' Wraps a raw window handle in an IWin32Window so it can be passed wherever WinForms expects an
' owner window.
Imports System.Windows.Forms

Namespace WinForms.Components
Public Class WindowWrapper
  Implements IWin32Window

  Private _hwnd As IntPtr

  Public ReadOnly Property Handle() As IntPtr Implements IWin32Window.Handle
    Get
      Return _hwnd
    End Get
  End Property

  Public Sub New(handle As IntPtr)
    _hwnd = handle
  End Sub
End Class
End Namespace
