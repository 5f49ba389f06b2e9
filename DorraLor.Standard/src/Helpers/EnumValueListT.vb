' Turns an enum type into a list of EnumValue entries by reflection. Each entry holds the member's
' integer value, its name or DescriptionAttribute text, and the boxed enum value. The generic
' subclass fixes the enum type and adds exports to arrays and name/value lists. The lookups scan
' linearly by integer value, by enum value or by name (case-insensitive) and return Nothing when
' nothing matches.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports DorraLor.Extensions

Namespace Helpers
Public Class EnumValueListT(Of EnumTyp)
    Inherits EnumValueList

    Public Sub New()
        ' Nur_Ab_0 is True, so members with negative values are left out.
        Init(GetType(EnumTyp), True)
    End Sub

    Public Sub New(Description As Boolean)
        Init(GetType(EnumTyp), True, Description)
    End Sub

    Public Function ToArray_INT() As Integer()
        ' An empty list gives Count - 1 = -1, which produces a zero-length array.
        Dim ret(Count - 1) As Integer

        For i = 0 To Count - 1
            ret(i) = Item(i).Value
        Next

        Return ret
    End Function

    Public Function ToArray_Texte() As String()
        Dim ret(Count - 1) As String

        For i = 0 To Count - 1
            ret(i) = Item(i).Name
        Next

        Return ret
    End Function

    Public Function ToArray_Text_EQ_Value() As String()
        Dim ret(Count - 1) As String

        For i = 0 To Count - 1
            With Item(i)
                ' A member named A with value 2 produces "A=2".
                ret(i) = .Name & "=" & .Value.ToString
            End With
        Next

        Return ret
    End Function

    Public Function ToNameValues(Of Tvalue)() As NameValueLst
        Dim Liste As New NameValueLst

        For Each ev In Me
            ' Value is boxed to Object first, so the conversion to Tvalue below happens at run
            ' time.
            Dim v As Object = ev.Value
            Dim d = CType(v, Tvalue)

            Liste.Add_OB(ev.Name, d)
        Next

        Return Liste
    End Function


End Class

<Serializable()>
Public Class EnumValueList

    Inherits List(Of EnumValue)

    Public Sub New()
    End Sub

    Public Sub New(ByVal TheEnum As Type, Optional ByVal Nur_Ab_0 As Boolean = True)
        Init(TheEnum, Nur_Ab_0)
    End Sub

    Public Sub New(ByVal TheEnum As Type, ByVal Nur_Ab_0 As Boolean, ByVal Description As Boolean)
        Init(TheEnum, Nur_Ab_0, Description)
    End Sub

    Public Sub Init(ByVal TheEnum As Type, Optional ByVal Nur_Ab_0 As Boolean = True)
        Init(TheEnum, Nur_Ab_0, False)
    End Sub

    Public Sub Init(ByVal TheEnum As Type, ByVal Nur_Ab_0 As Boolean, ByVal Description As Boolean)
        ' Clears the list first, so calling Init again replaces the contents instead of appending.
        Clear()

        For Each enu As [Enum] In [Enum].GetValues(TheEnum)
            Dim Name As String = [Enum].GetName(TheEnum, enu)

            If Description Then
                Dim fi = TheEnum.GetField(Name)
                ' When a DescriptionAttribute is present its text replaces the name; otherwise the
                ' member name is kept.
                Dim attr = CType(fi.GetCustomAttributes(GetType(DescriptionAttribute), True), DescriptionAttribute())
                If attr.Length > 0 Then Name = attr(0).Description
            End If

            ' For Integer-based enums the hash code equals the member's numeric value.
            Dim Value = enu.GetHashCode

            ' All members are kept when Nur_Ab_0 is False; otherwise only values of 0 or more.
            If Not Nur_Ab_0 Or Value > -1 Then Add(New EnumValue(Value, Name, enu))
        Next
    End Sub

    ''' <summary>
    ''' Description defaults to True here, while Init defaults it to False.
    ''' </summary>
    Public Shared Function Hole_EnumValues(ByVal TheEnum As Type, Optional ByVal Nur_Ab_0 As Boolean = True, Optional ByVal Description As Boolean = True) As EnumValueList
        Hole_EnumValues = New EnumValueList(TheEnum, Nur_Ab_0, Description)
    End Function

    Public Shared Function Hole_EnumText(ByVal Value As [Enum]) As String
        Dim Typ = Value.GetType
        Return [Enum].GetName(Typ, Value)
    End Function

    Public Function Hole_Item_Mit_Value(ByVal Value As Integer) As EnumValue
        For Each ItemL As EnumValue In Me
            If ItemL.Value = Value Then
                Return ItemL
            End If
        Next

        Return Nothing
    End Function

    Public Function Hole_Item_Mit_Value_Enum(Value_Enum As [Enum]) As EnumValue
        For Each ItemL As EnumValue In Me
            ' Compares numerically through Convert.ToInt32, so the same number in another enum
            ' type also matches.
            If Convert.ToInt32(ItemL.Value_Enum) = Convert.ToInt32(Value_Enum) Then
                Return ItemL
            End If
        Next

        Return Nothing
    End Function

    Public Function Hole_Item_Mit_Name(ByVal Name As String) As EnumValue
        ' Both sides are upper-cased, which makes the match case-insensitive.
        Name = Name.ToUpper

        For Each ItemL As EnumValue In Me
            If ItemL.Name.ToUpper = Name Then
                Return ItemL
            End If
        Next

        Return Nothing
    End Function

    Public Sub Remove_Items_Mit_Value_Enum(ByVal Value_Enums() As [Enum])
        For Each enu In Value_Enums
            ' Values with no matching entry are skipped.
            Dim r = Hole_Item_Mit_Value_Enum(enu)
            If r IsNot Nothing Then
                Remove(r)
            End If
        Next
    End Sub

    Public Sub To_UCase()
        For Each item As EnumValue In Me
            item.Name = Ok(item.Name).ToUpper
        Next
    End Sub

    Public Sub To_LCase()
        For Each item As EnumValue In Me
            item.Name = Ok(item.Name).ToUpper.ToLower
        Next
    End Sub


    Public Function To_SortedDictionary() As SortedDictionary(Of String, EnumValue)
        Dim SortDic As New SortedDictionary(Of String, EnumValue)
        For Each item As EnumValue In Me
            ' Add throws on a duplicate name, so two entries with the same Name make this fail.
            SortDic.Add(item.Name, item)
        Next

        Return SortDic
    End Function

End Class

<Serializable()>
Public Class EnumValue
    ''' <summary>
    ''' Set from the enum name or its description, and changed in place by To_UCase and To_LCase.
    ''' </summary>
    Public Name As String
    Public Value As Integer
    Public Value_Enum As [Enum]

    Public Sub New()
    End Sub

    Public Sub New(ByVal Value As Integer, ByVal Name As String, ByVal Value_Enum As [Enum])
        Me.Value = Value
        Me.Name = Name
        Me.Value_Enum = Value_Enum
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
End Namespace
