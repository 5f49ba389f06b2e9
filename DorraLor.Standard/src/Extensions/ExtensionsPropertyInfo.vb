' Reads and writes object properties through reflection. Labels and single-attribute lookups build
' on GetFirstCustomAttribute from ExtensionsMemberInfos, passing True for inheritance.
' GetAllAttributes walks same-named properties up the base types and keeps one attribute per type.
Imports System.ComponentModel.DataAnnotations
Imports System.Reflection
Imports System.Runtime.CompilerServices
Namespace Extensions
Public Module ExtensionsPropertyInfo


    <Extension()>
    Public Function GetDisplayname(PropertyInfo As PropertyInfo) As String
        Dim retvalue As String = ""
        ' Uses the same fallback order as the PropertyDescriptor version, and a Nothing result
        ' also counts as "": Display name, Description, DisplayName, then the property name.
        Dim Att As DisplayAttribute = PropertyInfo.GetFirstCustomAttribute(Of DisplayAttribute)(True)
        retvalue = Att?.Name
        If retvalue = "" Then
            Dim Att2 As System.ComponentModel.DescriptionAttribute = PropertyInfo.GetFirstCustomAttribute(Of System.ComponentModel.DescriptionAttribute)(True)
            retvalue = Att2?.Description
        End If

        If retvalue = "" Then
            Dim dna As System.ComponentModel.DisplayNameAttribute = PropertyInfo.GetFirstCustomAttribute(Of System.ComponentModel.DisplayNameAttribute)(True)
            retvalue = dna?.DisplayName
        End If

        If retvalue = "" Then retvalue = PropertyInfo.Name
        Return retvalue
    End Function

    ''' <summary>
    ''' Gibt das erste gefundene Attribute zurück
    ''' </summary>
    <Extension>
    Public Function GetFirstAttribute(Of T As Attribute)(PropertyInfo As PropertyInfo) As T
        Try
            ' Any exception from the lookup becomes Nothing, so a failure looks the same to
            ' callers as an absent attribute.
            Return PropertyInfo.GetFirstCustomAttribute(Of T)(True)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    '''Gibt alle Names zurück
    ''' </summary>
    <Extension>
    Public Function GeNames(PropertyInfos As IEnumerable(Of PropertyInfo)) As HashSet(Of String)
        ' The HashSet keeps each name only once, so duplicate names in the input collapse into one
        ' entry.
        Dim retValue As New HashSet(Of String)
        For Each PropertyInfo In PropertyInfos
            retValue.Add(PropertyInfo.Name)
        Next
        Return retValue
    End Function

    <Extension()>
    Public Function GetTextNameValues(PropertyInfos As IEnumerable(Of PropertyInfo), Obj As Object, Separator As String) As String
        Dim retvalue As String = ""
        For Each PropertyInfo In PropertyInfos
            ' A property whose value is Nothing contributes just "Name=". For each pair, retvalue
            ' and Separator are passed to ThRef.
            retvalue.ThRef(PropertyInfo.Name & "=" & PropertyInfo.GetValue(Obj)?.ToString, Separator)
        Next
        Return retvalue
    End Function

    ''' <summary>
    ''' Setzt die Eigenschaften in obj auf ValueToSet
    ''' </summary>
    <Extension()>
    Public Sub SetValue(PropertyInfos As IEnumerable(Of PropertyInfo), obj As Object, ValueToSet As Object)
        For Each PropertyInfo In PropertyInfos
            ' Every property receives the same ValueToSet. If one setter throws, the properties
            ' earlier in the sequence stay changed.
            PropertyInfo.SetValue(obj, ValueToSet)
        Next
    End Sub

    ''' <summary>
    ''' Liefert alle Attribute inkl deren Base
    ''' </summary>
    <Extension()>
    Public Function GetAllAttributes(PropertyInfo As PropertyInfo) As List(Of Attribute)
        Dim attributeDictionary As New Generic.SortedDictionary(Of String, Attribute)

        Dim currProperty = PropertyInfo
        Do Until currProperty Is Nothing
            Dim attributes As IEnumerable(Of Attribute) = currProperty.GetCustomAttributes()

            For Each attribute In attributes
                Dim attributeFullName As String = attribute.GetType().FullName
                ' Attributes are keyed by full type name, so the first one seen wins. Attributes
                ' on the most derived property hide those of the same type further up, and a
                ' repeated type on one property keeps only its first instance.
                If Not attributeDictionary.ContainsKey(attributeFullName) Then
                    Call attributeDictionary.Add(attributeFullName, attribute)
                End If
            Next

            ' The walk moves to the base type and looks up a public property of the same name. It
            ' ends when there is no base type or GetProperty returns Nothing.
            Dim mainType As Type = currProperty.DeclaringType.BaseType()
            currProperty = mainType?.GetProperty(currProperty.Name)
        Loop
        ' SortedDictionary returns the attributes ordered by full type name, not by declaration
        ' order or inheritance level.
        Return attributeDictionary.Values.ToList

    End Function

End Module
End Namespace
