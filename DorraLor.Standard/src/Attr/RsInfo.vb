Namespace Attr
   ''' <summary>
   ''' Mit diesem Attribut kann man Klassen und Properties beschreiben
   ''' </summary>
   <AttributeUsage(AttributeTargets.All, AllowMultiple:=False)>
   Public Class RsInfo
      Inherits Attribute

      ''' <summary>
      ''' This attribute can be placed on any target, but only once per target. All three texts are
      ''' optional.
      ''' </summary>
      Public Property Name As String

      Public Property Caption As String

      ''' <summary>
      ''' Ein Hilfstext
      ''' </summary>
      Public Property Description As String

   End Class
End Namespace
