' Generates test data by writing values from TestValueAttribute into an object's public instance
' properties. FillObjectPropertiesWithTestValues finds every such property and asks its attribute
' for a value through GetValueForProperty. A date can be parsed from a string, a number can be
' drawn at random from a range, and a string can have the {PropertyName} placeholder filled in. An
' optional callback can change the value or skip the property before it is set.
Imports DorraLor.Extensions
Imports DorraLor.Lists
Namespace Attr.Daten
''' <summary>
''' Attribut, das für Properties verwendet wird, wenn Test-Daten generiert werden müssen.
''' </summary>
<System.AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)>
Public Class TestValueAttribute : Inherits Attribute
    Public Class CheckEventArgs
        Public Property Cancel As Boolean = False
        Public Property AttPi As PropertyInfo_Attr(Of TestValueAttribute)
        Public Property TestValue As Object
        Public Property [Object] As Object
    End Class
    ''' <summary>
    ''' Placeholder that a string Value can contain; GetValueForProperty hands it with the property
    ''' name to RplN.
    ''' </summary>
    Public Const PropertyName As String = "{PropertyName}"
    Public Property Value As Object = Nothing
    Public Property ValueZufallVonIncl As Double = 0R
    ''' <summary>
    ''' Der Zufallswert darf NICHT erreicht werden, d.h.: 
    ''' Wenn Min und Max sind gleich, dann ist kein Seiteneffekt, es wird der Ursprungswert verwendet
    ''' </summary>
    Public Property ValueZufallBisExcl As Double = 0R
    ''' <summary>
    ''' Zu verwendender ParseFormat um z.B. einen DateString in ein Datum zu Formatieren
    ''' </summary>
    Public Property ParseFormatString As String = ""

    Public Sub New(Value As Object)
        Me.Value = Value
    End Sub

    Public Sub New(ValueZufallVonIncl As Double, ValueZufallBisExcl As Double)
        Me.ValueZufallVonIncl = ValueZufallVonIncl
        Me.ValueZufallBisExcl = ValueZufallBisExcl
    End Sub
    Public Sub New(Value As String, ParseFormatString As String)
        Me.Value = Value
        Me.ParseFormatString = ParseFormatString
    End Sub

    Public Overrides Function ToString() As String
        Dim Ergebnis = ExtensionsObject.ToStringOb(Me.Value, "Nothing")
        If ParseFormatString <> "" Then
            Ergebnis.ThRef($"ParseFormatString={ParseFormatString}", ", ")
        End If
        Return Ergebnis
    End Function

    Public Function GetValueForProperty(Pi As Reflection.PropertyInfo) As Object
        Dim Ergebnis As Object = Me.Value
        Select Case True
            Case Pi.PropertyType.IsDate
                If ParseFormatString <> "" Then
                    ' Value must be a string in exactly this format, read with en-US culture; any
                    ' other text raises an exception.
                    Ergebnis = Date.ParseExact(CStr(Me.Value), ParseFormatString, GlobalInfos.CultureInfo_en_Us)
                End If
            Case Pi.PropertyType.IsNumeric
                ' Equal bounds (both 0 by default) keep Value. For example, New(1, 10) draws a
                ' random number from 1 up to 10.
                If Me.ValueZufallVonIncl <> Me.ValueZufallBisExcl Then
                    Ergebnis = FktZahlen.Zufallszahl(Me.ValueZufallVonIncl, Me.ValueZufallBisExcl)
                    If Pi.PropertyType.IsNumeric_Int Then
                        ' CInt rounds to the nearest integer rather than cutting off, so 4.7
                        ' becomes 5.
                        Ergebnis = CInt(Ergebnis)
                    End If
                End If
        End Select

        If Pi.PropertyType Is GetType(String) Then
            Ergebnis = CStr(Ergebnis).RplN({TestValueAttribute.PropertyName, Pi.Name})
        End If

        Return Ergebnis
    End Function

    Public Shared Sub FillObjectPropertiesWithTestValues(obj As Object,
                                                         Optional CallBackSub As Action(Of TestValueAttribute.CheckEventArgs) = Nothing)
        ' One args object is reused for every property; its fields are overwritten on each pass.
        Dim e As TestValueAttribute.CheckEventArgs = New CheckEventArgs
        e.Object = obj
        Dim l = FktClasses.GetProperties_Fuer_AttributeMitAtt(Of TestValueAttribute)(obj.GetType(), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
        For Each AttPi In l
            Try
                e.AttPi = AttPi
                e.TestValue = AttPi.Attribut.GetValueForProperty(AttPi.PropertyInfo)
                If Not CallBackSub Is Nothing Then
                    ' Reset for each property so a skip asked for on an earlier property does not
                    ' carry over.
                    e.Cancel = False
                    ' The callback can replace e.TestValue or set Cancel to leave this property
                    ' unchanged.
                    CallBackSub(e)
                    If e.Cancel Then
                        Continue For
                    End If
                End If
                AttPi.PropertyInfo.SetValue(obj, e.TestValue)
            Catch ex As Exception
                ' Adds the property name and attribute settings to the message and rethrows, so
                ' the remaining properties are not filled.
                ex.AppendExMessage($"PropertyName={AttPi.PropertyInfo.Name}, {AttPi.Attribut.ToString}", vbCrLf)
                Throw
            End Try
        Next
    End Sub
End Class
End Namespace
