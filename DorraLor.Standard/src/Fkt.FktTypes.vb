' Reflection helpers around System.Type: finding a type by its name, handling Nullable(Of T),
' reading a DescriptionAttribute, building captions and sample values, and finding the item type
' of a list. GetNewItemForListOfT relies on GetListType to know what to create. GetTypeCaption and
' GetDemoWert unwrap a nullable first and then look at its inner type.
Imports System.ComponentModel
Imports System.Linq
Imports DorraLor.Extensions

Public Class FktTypes

    Public Shared Function GetDescription(ByVal Type As Type) As String
        Dim Descriptions As List(Of DescriptionAttribute) = Type.GetCustomAttributes(Of DescriptionAttribute)(False)
        ' With no DescriptionAttribute the result is an empty string, and with several attributes
        ' only the first in the returned list is used.
        If Descriptions.Count = 0 Then Return ""
        Return Descriptions(0).Description
    End Function

    Public Shared Function GetTypeFromTypename(ByVal typeName As String) As Type

        ' Versuch 1: Korrekte Type.GetType() Verarbeitung
        Dim FoundType = Type.GetType(typeName)
        ' Without an assembly name, Type.GetType finds only types of the calling assembly or the
        ' core library, hence the fallback search below.
        If FoundType IsNot Nothing Then Return FoundType

        ' Versuch 3: Durchsuchen aller Assemblies in der appdomain
        For Each asm In AppDomain.CurrentDomain.GetAssemblies()
            ' Assemblies are searched in the order GetAssemblies returns them and the first match
            ' wins. An assembly that is not yet loaded is never searched, and the result is
            ' Nothing.
            FoundType = asm.GetType(typeName)
            If FoundType IsNot Nothing Then Return FoundType
        Next

        Return Nothing
    End Function


    Public Shared Function GetTypeFromNameInNamespace(TypName As String, Optional ByVal [NameSpace] As String = "System") As Type
        Dim Temp As String
        ' For example, "Int32" with the default namespace becomes "System.Int32". Resolution is
        ' left to Type.GetType, which returns Nothing when the name cannot be resolved.
        Temp = [NameSpace] + "." + TypName
        Return Type.GetType(Temp)
    End Function


    ''' <summary>
    ''' Beispiel: Nullable(Of Boolean) -> Boolean
    ''' </summary>
    ''' <param name="Type"></param>
    ''' <returns></returns>
    Public Shared Function GetUnderlyingTypeFromNullableOf(ByVal Type As Type) As Type
        Return Nullable.GetUnderlyingType(Type)
    End Function

    ''' <summary>
    ''' Z.B. Nullable(Of Boolean)
    ''' </summary>
    ''' <param name="Type"></param>
    ''' <returns></returns>
    Public Shared Function IsNullableOf(ByVal Type As Type) As Boolean
        Dim result As Boolean = False
        If Type.IsGenericType Then
            If Type.IsValueType Then
                ' GetUnderlyingType returns Nothing for any value type that is not a closed
                ' Nullable(Of T), so only types like Nullable(Of Boolean) give True.
                result = Nullable.GetUnderlyingType(Type) IsNot Nothing
            End If
        End If
        Return result
    End Function

    Public Shared Function GetNullableValueOfObject(Of T As Structure)(ByVal Value As Object) As Nullable(Of T)

        If ExtensionsObject.IsDbNullOrNothing(Value) Then Return Nothing
        Return CType(Value, T)

    End Function

    Public Shared Function GetTypeCaption(ByVal Type As Type) As String

        If Type Is Nothing Then Return ""

        If Type.IsNullable() Then
            ' The recursion marks a nullable with a trailing star, so Nullable(Of Int32) is shown
            ' as "Int32*".
            Return GetTypeCaption(Type.GetUnderlyingTypeFromNullableOf()) + "*"
        End If

        Return Type.Name

    End Function

    ''' <summary>
    '''     Demo Wert für den übergebenen Type
    ''' </summary>
    ''' <param name="Type"></param>
    ''' <returns></returns>
    Public Shared Function GetDemoWert(ByVal Type As Type) As Object

        If Type Is Nothing Then Return Nothing

        If Type.IsNullable Then Type = Type.GetUnderlyingTypeFromNullableOf

        ' Select Case True picks the first case that holds, so the float check must come before
        ' the general numeric check for Double to get 1.5. The values are boxed Double and Integer
        ' and are not converted to the requested type.
        Select Case True
            Case Type.IsNumeric_Float
                Return 1.5
            Case Type.IsNumeric
                Return 1
            Case Type.IsString
                Return "Demo"
            Case Type.IsBoolean
                Return True
            Case Type.IsGuid
                Return Guid.NewGuid
            Case Type.IsDate
                Return Date.Now
            Case Type.IsTimeSpan
                ' One day, 2 hours, 20 minutes, 10 seconds and 235 milliseconds.
                Return New TimeSpan(1, 2, 20, 10, 235)
            Case Else
                Return Nothing
        End Select

    End Function


    Public Shared Function GetListType(ByVal tIList As Type) As Type

        Dim Methods = tIList.GetMethods()
        ' get_Item is the getter of an indexer. GetMethods returns public methods, inherited ones
        ' included, so all the indexers of the type are gathered here.
        Dim IdxMethodsWithPropertyItem = Methods.Where(Function(method) method.Name = "get_Item")

        Dim GetItemTypes = IdxMethodsWithPropertyItem _
            .Select(Function(method) method.ReturnType) _
            .Distinct() _
            .ToArray()

        ' A single distinct return type is required: List(Of Customer) gives Customer, while a
        ' type with no indexer, or with indexers returning different types, gives Nothing.
        If GetItemTypes.Length <> 1 Then Return Nothing
        Return GetItemTypes(0)

    End Function

    Public Shared Function GetNewItemForListOfT(ByVal List As IList) As Object

        GetNewItemForListOfT = Nothing
        Dim tItem As Type = GetListType(List.GetType)
        If tItem IsNot Nothing Then
            ' Activator needs a public parameterless constructor, so an item type such as String
            ' throws here instead of returning Nothing.
            GetNewItemForListOfT = Activator.CreateInstance(tItem)
        End If
        Return GetNewItemForListOfT

    End Function


    Public Shared Function GetAssemblyQualifiedNamePart(ByVal AssemblyQualifiedName As String, Optional ByVal PartCount As Integer = 2) As String

        Dim TrennChar As String = ","
        Dim CounterAnz As Integer = 0
        Dim CounterChar As Integer = 0
        For Each Buchstabe As Char In AssemblyQualifiedName
            ' The text before the PartCount-th comma is returned, without that comma. For example,
            ' "System.Int32, mscorlib, Version=…" with 2 gives "System.Int32, mscorlib". With
            ' fewer commas, or a PartCount of zero or less, the whole string comes back. Commas
            ' inside generic arguments are counted too.
            If TrennChar.Equals(Buchstabe) Then
                CounterAnz += 1
                If CounterAnz = PartCount Then
                    Return AssemblyQualifiedName.Substring(0, CounterChar)
                End If
            End If
            CounterChar += 1
        Next

        Return AssemblyQualifiedName

    End Function


End Class
