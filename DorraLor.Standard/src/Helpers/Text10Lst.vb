' Holds ten free text fields as one serializable record, plus a list of such records.
Option Strict On
Option Explicit On

Imports System.ComponentModel

Namespace Helpers
<Serializable()> _
Public Class Text10Lst
    Inherits List(Of Text10)

    Public Sub New()
    End Sub
End Class

''' <summary>
''' ExpandableObjectConverter lets a property grid unfold the ten fields under one entry.
''' </summary>
<Serializable()> _
<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class Text10
    Public Property Text1() As String
    Public Property Text2() As String
    Public Property Text3() As String
    Public Property Text4() As String
    Public Property Text5() As String

    Public Property Text6() As String
    Public Property Text7() As String
    Public Property Text8() As String
    Public Property Text9() As String
    Public Property Text10() As String
End Class
End Namespace
