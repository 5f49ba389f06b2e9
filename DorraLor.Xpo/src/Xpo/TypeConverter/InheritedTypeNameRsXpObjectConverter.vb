' Closes InheritedTypeNameConverter over RsXPObject as a concrete, parameterless class.
Imports System.ComponentModel
Imports DorraLor.TypeConverter

Namespace Xpo.TypeConverter
Public Class InheritedTypeNameRsXpObjectConverter
    Inherits InheritedTypeNameConverter(Of RsXPObject)

    Public Sub New()
    End Sub
End Class
End Namespace
