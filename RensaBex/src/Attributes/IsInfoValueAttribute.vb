Imports System

Namespace Attributes

    ''' <summary>
    ''' has an opti info value
    ''' when Blanc do nothing
    ''' when cut get info value from blanc
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)>
    Public Class IsInfoValueAttribute
        Inherits Attribute
    End Class

End Namespace
