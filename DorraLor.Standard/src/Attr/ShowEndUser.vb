Namespace Attr
   ''' <summary>
   ''' Anzeige dieses Wertes für den Benutzer
   ''' </summary>
   <AttributeUsage(AttributeTargets.All, AllowMultiple:=False)>
   Public Class ShowEndUser
      Inherits Attribute
   End Class
End Namespace
