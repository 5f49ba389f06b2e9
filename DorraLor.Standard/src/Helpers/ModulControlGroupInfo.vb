' Describes user-interface modules grouped under named headings. Each group carries display text,
' tooltip and image plus a list of modules, and each module records the control type it stands
' for. The list classes' Add methods build each entry and its UiItemInfo from plain arguments and
' return the new entry so callers can set further properties.
Imports System.ComponentModel.DataAnnotations
Imports System.Drawing

Namespace Helpers


Public Class ModulGroupInfoLst : Inherits System.Collections.Generic.List(Of ModulGroupInfo)

  Public Sub New()
  End Sub

  ''' <summary>
  ''' Because it is declared Shadows, this hides the base List.Add by name, so through a
  ''' ModulGroupInfoLst reference only this four-argument form is visible.
  ''' </summary>
  Public Shadows Function Add(Name As String, Text As String, Tooltip As String, Image As Image) As ModulGroupInfo
    Dim nObjInfo As New ModulGroupInfo With {.Name = Name, .ItemInfo = New UiItemInfo(Text, Tooltip, Image)}
    MyBase.Add(nObjInfo)
    Return nObjInfo
  End Function
End Class


Public Class ModulGroupInfo

  Public Property Name As String
  Public Property ItemInfo As UiItemInfo
  Public Property Expanded As Boolean = True

  ''' <summary>
  ''' Created on first read, so a read never returns Nothing; assigning Nothing just makes the next
  ''' read create a new empty list.
  ''' </summary>
  Public Property ModulInfos As ModulInfoLst
    Get
      If _ModulInfos Is Nothing Then _ModulInfos = New ModulInfoLst()
      Return _ModulInfos
    End Get
    Set(value As ModulInfoLst)
      _ModulInfos = value
    End Set
  End Property : Private _ModulInfos As ModulInfoLst
End Class

Public Class ModulInfoLst : Inherits System.Collections.Generic.List(Of ModulInfo)

  Public Sub New()
  End Sub

  Public Shadows Function Add(ControlType As Type, Text As String, Tooltip As String, Image As Image) As ModulInfo
    ' The module's Name is the control type's full name, so two modules for the same type share a
    ' name.
    Dim nObjInfo As New ModulInfo With {.Name = ControlType.FullName, .ItemInfo = New UiItemInfo(Text, Tooltip, Image), .ControlType = ControlType}
    MyBase.Add(nObjInfo)
    Return nObjInfo
  End Function
End Class

Public Class ModulInfo
  Public Property Name As String
  Public Property ItemInfo As UiItemInfo
  Public Property ControlType As Type
End Class

Public Class UiItemInfo
  Public Property Text As String
  Public Property Tooltip As String
  Public Property Image As Image

  Public Sub New()
  End Sub

  Public Sub New(Text As String, Tooltip As String, Image As Image)
    Me.Text = Text
    Me.Tooltip = Tooltip
    Me.Image = Image
  End Sub

End Class

End Namespace
