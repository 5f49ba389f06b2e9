' Marker attribute for properties only, with no members.
Namespace Web.Helpers
<AttributeUsage(AttributeTargets.Property)>
Public Class NotAssignToDatabaseAttribute : Inherits Attribute
End Class
End Namespace
