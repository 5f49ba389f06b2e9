Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports DevExpress.DataAccess.Native.ObjectBinding
Imports DevExpress.DataAccess.ObjectBinding

Namespace Extensions
Public Module ExtensionObjectDataSource

    ''' <summary>
    ''' Gibt das Result-Objekt zurück
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <returns></returns>
    ''' <remarks>Wenn Working=false</remarks>
    <Extension()>
    Function GetResultObject(Value As ObjectDataSource) As ResultTypedList
        ' Reads the non-public "Result" property by reflection. If the property is not found, pi
        ' is Nothing and GetValue throws.
        Dim pi = GetType(ObjectDataSource).GetProperty("Result", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return CType(pi.GetValue(Value), ResultTypedList)
    End Function

    ''' <summary>
    ''' Gibt das Item 0 zurück
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <returns></returns>
    ''' <remarks>Kann man brauchen, wenn der Designer die GUID-Art der zugreifenden Spalte kennen will</remarks>
    <Extension()>
    Function GetResultItem0(Value As ObjectDataSource) As Object
        Dim oResult = GetResultObject(Value)
        ' The result is not checked for being empty; the caller must make sure there is at least
        ' one item.
        Return oResult(0)
    End Function
End Module
End Namespace
