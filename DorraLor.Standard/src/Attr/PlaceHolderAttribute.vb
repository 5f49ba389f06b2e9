' Attribute that attaches a placeholder text and an optional key to a property. The one-argument
' constructor sets Key to an empty string.
Namespace Attr
   <AttributeUsage(AttributeTargets.Property)>
   Public Class PlaceHolderAttribute
      Inherits Attribute

      Public ReadOnly Property PlaceHolder As String

      Public ReadOnly Property Key As String

      Public Sub New(PlaceHolder As String, Key As String)
         _PlaceHolder = PlaceHolder
         _Key = Key
      End Sub

      Public Sub New(PlaceHolder As String)
         Me.New(PlaceHolder, "")
      End Sub

   End Class
End Namespace
