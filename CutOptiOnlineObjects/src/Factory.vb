''' <summary>
''' die Fabrik für Erzegugung aller Obejkte
''' </summary>
Public Class Factory
    Inherits RensaBex.Factory

    ''' <summary>
    ''' Returns a new OptiOnlinePackage when IPackage is requested, so package creation yields the
    ''' online subclass; every other type is delegated to the base factory.
    ''' </summary>
    Public Overrides Function CreateOptiObject(Of T)() As T
        Dim TypeToCreate = GetType(T)
        Dim result As Object = Nothing
        Select Case True
            Case TypeToCreate Is GetType(IOptiObjects.IPackage)
                result = New OptiOnlinePackage
            Case Else
                result = MyBase.CreateOptiObject(Of T)()
        End Select
        Return DirectCast(result, T)
    End Function

End Class
