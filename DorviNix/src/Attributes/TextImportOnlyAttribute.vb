' Declares an empty marker attribute that can be placed only on properties.
Namespace Attributes


    <AttributeUsage(AttributeTargets.Property)>
    Public Class TextImportOnlyAttribute
        Inherits Attribute

    End Class

End Namespace
