' Property attribute carrying a dimension restriction (Keine by default) and a flag for dim-2-only
' properties (False by default).
Imports System

Namespace Attributes

    <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)>
    Public Class OptiInfoAttribute
        Inherits Attribute

        Public TypDimensionOnly As IOptiObjects.TypDimensionEnum = IOptiObjects.TypDimensionEnum.Keine
        Public IsPropertyDim2Only As Boolean

    End Class

End Namespace
