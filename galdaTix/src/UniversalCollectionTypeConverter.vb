Imports System.ComponentModel
Imports System.Windows.Forms.Design

''' <summary>
''' The <see cref="TypeConverter"/> defining property wrappers for objects in a <see cref="IList"/>.
''' </summary>
Public Class UniversalCollectionTypeConverter
    Inherits TypeConverter

    ''' <summary>
    ''' Retrieves the display text for an arbitrary object.
    ''' </summary>
    ''' <param name="obj">The object to check.</param>
    ''' <returns>The name representing that object.</returns>
    Protected Function GetObjectCaption(ByVal obj As Object) As String
        'if the class implements ICaptionSupport to fetch the name...
        If obj Is Nothing Then
            ' A Nothing item still gets a visible label in the grid.
            Return "<null>"
        End If
        Dim o As ICaptionSupport = TryCast(obj, ICaptionSupport)
        If o IsNot Nothing Then
            Return o.Caption
        End If

        ' ...or there is a Caption property to fetch the name...
        Dim nameProp As PropertyDescriptor = TypeDescriptor.GetProperties(obj)("Caption")
        If nameProp IsNot Nothing Then
            ' Converts the Caption value to a string; a Nothing value gives an empty string.
            Return Convert.ToString(nameProp.GetValue(obj))
        End If

        ' ...or return Object.ToString()
        Return obj.ToString()
    End Function

    Public Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes As Attribute()) As PropertyDescriptorCollection
        Dim l As IList = TryCast(value, IList)
        ' Returning Nothing for a non-list or an empty list leaves no child rows to expand.
        If l Is Nothing OrElse l.Count <= 0 Then
            Return Nothing
        End If

        Dim items As PropertyDescriptor() = New PropertyDescriptor(l.Count - 1) {}
        For i As Integer = 0 To l.Count - 1
            ' e.g. "00 - Item 1" for items collection
            Dim li As Object = l(i)
            Dim name As String = GetObjectCaption(li)
            ' The index is zero-padded to two digits once the list has more than 9 items. Item 3
            ' shows as "03" in a list of 12, but as "3" in a list of 5.
            Dim key As String = String.Format(If(l.Count > 9, "{0:d2}", "{0}"), i)
            If name IsNot Nothing AndAlso name.Length > 0 Then
                ' An empty caption leaves the index alone as the key.
                key += " - " & name
            End If

            items(i) = New UniversalCollectionPropertyDescriptor(li, key)
        Next
        Return New PropertyDescriptorCollection(items)
    End Function

    Public Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        ' Tells the grid to show an expand box and call GetProperties.
        Return True
    End Function

End Class
