''' <summary>
''' Declares an empty public class that holds no members, state or behaviour.
''' </summary>
Public Class GlobalSettings

End Class
