Namespace Base

''' <summary>
''' ExpandableObjectConverter lets property grids expand derived objects into their properties.
''' </summary>
<Serializable()>
<System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))>
Public MustInherit Class ObjectBase

End Class

End Namespace
