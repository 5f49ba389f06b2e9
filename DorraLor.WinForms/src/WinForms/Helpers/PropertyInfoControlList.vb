' Fixes PropertyInfoValueList to Control values and adds no members.
Imports System.Linq.Expressions
Imports System.Windows.Forms
Imports DorraLor.Lists

Namespace WinForms.Helpers
Public Class PropertyInfoControlList
    Inherits PropertyInfoValueList(Of Control)


End Class
End Namespace
