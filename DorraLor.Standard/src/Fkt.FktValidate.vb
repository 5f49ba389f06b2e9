' Runs DataAnnotations validation attributes against the values of an object's properties and
' collects the error messages as plain strings. ValidateObject chooses the properties through
' TypeDescriptor and passes each one to ValidateProperty. ValidateProperty reads the value, builds
' a ValidationContext with member and display name, and hands both to ValidateValue. The
' PropertyInfo overload follows the same path for reflection callers, and an empty list means no
' attribute reported an error.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Reflection
Imports DorraLor.Extensions

Public Class FktValidate

    ''' <summary>
    ''' PropertName, die NICHT validert werden sollen
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    Public Shared Function ValidateObject(obj As Object, Optional ByVal PublicOnly As Boolean = True, Optional ByVal PropertyNamesNotCheck As IEnumerable(Of String) = Nothing) As List(Of String)

        ' Nothing is turned into an empty sequence, so the Count and Contains calls below never
        ' see Nothing.
        If PropertyNamesNotCheck Is Nothing Then PropertyNamesNotCheck = {}

        Dim PropertyDescriptorList As List(Of PropertyDescriptor) = TypeDescriptor.GetProperties(obj).GetNewListFromItemsWithType(Of PropertyDescriptor)()
        ' The test is on the ComponentType of each descriptor, so a property is kept or dropped by
        ' whether that type is public.
        If PublicOnly Then PropertyDescriptorList = PropertyDescriptorList.Where(Function(x) x.ComponentType.IsPublic).ToListOfT(Of PropertyDescriptor)
        ' Excluded names are compared with OrdinalIgnoreCase, so "Name" also skips "name".
        If PropertyNamesNotCheck.Count > 0 Then PropertyDescriptorList = PropertyDescriptorList.Where(Function(x) Not PropertyNamesNotCheck.Contains(x.Name, StringComparison.OrdinalIgnoreCase)).ToListOfT(Of PropertyDescriptor)

        Dim Result As New List(Of String)
        For Each PropertyDescriptor As PropertyDescriptor In PropertyDescriptorList
            Dim PropertyResult As List(Of String) = ValidateProperty(obj, PropertyDescriptor)
            Result.AddRange(PropertyResult)
        Next

        Return Result

    End Function

    Public Shared Function ValidateProperty(obj As Object, PropertyDescriptor As PropertyDescriptor) As List(Of String)

        Dim ValidationAttributes As List(Of ValidationAttribute) = PropertyDescriptor.Attributes.GetNewListFromItemsWithType(Of ValidationAttribute)()
        Dim Value As Object = PropertyDescriptor.GetValue(obj)

        ' MemberName and DisplayName let attributes put the property's display name into their
        ' error messages.
        Dim Context As New ValidationContext(obj) With {.MemberName = PropertyDescriptor.Name, .DisplayName = PropertyDescriptor.GetDisplayname()}
        Return ValidateValue(Context, ValidationAttributes, Value)

    End Function

    Public Shared Function ValidateProperty(obj As Object, PropertyInfo As Reflection.PropertyInfo) As List(Of String)

        Dim ValidationAttributes As IEnumerable(Of ValidationAttribute) = PropertyInfo.GetCustomAttributes(Of ValidationAttribute)()
        Dim Value As Object = PropertyInfo.GetValue(obj)

        Dim Context As New ValidationContext(obj) With {.MemberName = PropertyInfo.Name, .DisplayName = PropertyInfo.GetDisplayname()}
        Return ValidateValue(Context, ValidationAttributes, Value)

    End Function

    Public Shared Function ValidateValue(Context As ValidationContext, ValidationAttributes As IEnumerable(Of ValidationAttribute), Value As Object) As List(Of String)

        Dim Result As New List(Of String)

        For Each ValidationAttribute As ValidationAttribute In ValidationAttributes
            Dim ValidationResult As ValidationResult = ValidationAttribute.GetValidationResult(Value, Context)
            ' A successful check returns Nothing, and ?. then yields Nothing, which VB compares as
            ' equal to "". So successes and results with an empty message both add nothing, and
            ' only real messages are collected.
            If ValidationResult?.ErrorMessage = "" Then
            Else
                Select Case ValidationResult.ErrorMessage
                    Case ""
                    Case Else
                        Result.Add(ValidationResult.ErrorMessage)
                End Select
            End If

        Next

        Return Result

    End Function


End Class
