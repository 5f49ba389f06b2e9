' Rewrites RadioGroup item values from plain integers to the matching enum values, and finds items
' by their value. The overloads for editors, arrays or a generic type argument all lead to the
' repository-item version. That version walks the items and resolves each integer through an
' EnumValueList. An item whose integer has no enum match keeps its value and is reported in a
' message box.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DorraLor.Helpers

Namespace Dx

Public Class FktRadioGroup

    Public Shared Sub Enum_Values_Auf_Items(Of Tenum)(RadioGroup As RadioGroup)

        Enum_Values_Auf_Items(RadioGroup, GetType(Tenum))

    End Sub

    Public Shared Sub Enum_Values_Auf_Items(Of Tenum)(RadioGroups As IEnumerable(Of RadioGroup))

        For Each RadioGroup In RadioGroups
            Enum_Values_Auf_Items(RadioGroup, GetType(Tenum))
        Next

    End Sub

    Public Shared Sub Enum_Values_Auf_Items(Of Tenum)(RGRI As RepositoryItemRadioGroup)
        Enum_Values_Auf_Items(RGRI, GetType(Tenum))
    End Sub

    Public Shared Sub Enum_Values_Auf_Items(Of Tenum)(RPIs As RepositoryItemRadioGroup())

        Dim Typ = GetType(Tenum)
        For Each RGRI In RPIs
            Enum_Values_Auf_Items(RGRI, Typ)
        Next

    End Sub

    ''' <summary>
    ''' Setzt die 'Value'-Eigenschaft der RadioGroupItems - als Nummern - schreiben auf den entsprechenden Enum-Name-String.
    ''' </summary>
    Public Shared Sub Enum_Values_Auf_Items(RadioGroup As RadioGroup, EnumTyp As Type)

        Enum_Values_Auf_Items(RadioGroup.Properties, EnumTyp)

    End Sub

    Public Shared Sub Enum_Values_Auf_Items(RPIs As RepositoryItemRadioGroup(), EnumTyp As Type)

        For Each RGRI In RPIs
            Enum_Values_Auf_Items(RGRI, EnumTyp)
        Next

    End Sub

    ''' <summary>
    ''' Konvertiert die Items-Values, wie echte Numbers mit dem default-Value = int32, auf SystemEnum-Strings.
    ''' </summary>
    Public Shared Sub Enum_Values_Auf_Items(RGRI As RepositoryItemRadioGroup, EnumTyp As Type)

        Dim EnumRec As New EnumValueList(EnumTyp, False)

        For Each RIT As RadioGroupItem In RGRI.Items

            ' CInt turns a Nothing value into 0 and throws on a value that is not numeric or lies
            ' outside the Int32 range. An enum value is converted to its underlying integer.
            Dim EnumVal As EnumValue = EnumRec.Hole_Item_Mit_Value(CInt(RIT.Value))
            If EnumVal Is Nothing Then
                Dim SVal = "Nothing" : If Not RIT.Value Is Nothing Then SVal = RIT.Value.ToString
                MsgBox("Enum '" & EnumTyp.FullName & "' Not found for INT-Value: " & SVal)
            Else
                RIT.Value = EnumVal.Value_Enum
            End If

        Next

    End Sub

    Public Shared Function Hole_Item_Mit_Value(RGRI As RepositoryItemRadioGroup, Value As Object) As RadioGroupItem

        For Each RIT As RadioGroupItem In RGRI.Items
            ' Equals compares by value and type, so a boxed 2 matches a boxed 2. Once the items
            ' hold enum values, though, the lookup needs the enum member, because a plain 2 no
            ' longer matches.
            If Equals(RIT.Value, Value) Then
                Return RIT
            End If
        Next

        Return Nothing

    End Function

    Public Shared Function Hole_Item_Mit_Value(RadioGroup As RadioGroup, Value As Object) As RadioGroupItem

        Return Hole_Item_Mit_Value(RadioGroup.Properties, Value)

    End Function

End Class
End Namespace
