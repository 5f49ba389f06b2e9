' Base class that gives derived types a typed Clone, which delegates to FktBlob.CloneObj. The
' non-generic ICloneable.Clone forwards to the typed Clone.
Imports DorraLor.Interfaces

Namespace Helpers

   <Serializable>
   Public Class Clonable(Of T)
      Implements IClonable(Of T)

      Public Function Clone() As T Implements IClonable(Of T).Clone
         Return FktBlob.CloneObj(Of T)(Me)
      End Function

      Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
         Return Me.Clone()
      End Function

   End Class

End Namespace
