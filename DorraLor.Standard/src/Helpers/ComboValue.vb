' Holds a list of display-text/value pairs and fills it from enums, data tables and views,
' parameter arrays, strings, month names, number and date ranges, or a table's columns. Each
' method whose name starts with Init or From clears the list first, then appends ComboValue items
' in source order. Items are found by value through the default Item_ByValue property, which
' Remove_Values, RemoveDoppelteInValue and Set_Checked_auf_Value all rely on. Text post-processing
' (Umlaute_Ersetzen, _RPL) is passed down to each ComboValue. Sorting uses the nested comparer,
' keyed on text or on value.
Imports System.Globalization
Imports DorraLor.Extensions

Namespace Helpers
<Serializable()>
Public Class ComboValueList
    Inherits List(Of ComboValue)

    Enum SortMode
        Text = 1
        Value = 2
    End Enum


    ''' <summary>
    ''' Comparer that the Sort(SortMode) overload hands to List.Sort; it keeps the chosen mode for
    ''' its whole life.
    ''' </summary>
    Friend Class cSort_ComboValueList
        Implements IComparer(Of ComboValue)

        Private SortMode As SortMode
        Public Sub New(ByVal SortMode As SortMode)
            Me.SortMode = SortMode
        End Sub
        Function Compare(ByVal x As ComboValue, ByVal y As ComboValue) As Integer Implements System.Collections.Generic.IComparer(Of ComboValue).Compare
            Dim CompValueX As IComparable = Nothing
            Dim CompValueY As IComparable = Nothing

            ' In Value mode each value is cast to IComparable, so all values need one mutually
            ' comparable type. In Text mode the strings are compared with String.CompareTo, which
            ' is culture-sensitive.
            Select Case Me.SortMode
                Case SortMode.Value
                    CompValueX = CType(x.Value, IComparable)
                    CompValueY = CType(y.Value, IComparable)

                Case SortMode.Text
                    CompValueX = x.Text
                    CompValueY = y.Text
            End Select

            Return CompValueX.CompareTo(CompValueY)
        End Function

        Private Function WieVonDiff(ByVal Diff As Double) As En.CompareResultEnum
            Select Case Diff
                Case Is < 0
                    Return DorraLor.En.CompareResultEnum.Kleiner
                Case Is > 0
                    Return DorraLor.En.CompareResultEnum.Groesser
                Case Else
                    Return DorraLor.En.CompareResultEnum.Gleich
            End Select

        End Function
    End Class

    ''' <summary>
    ''' List.Sort is not stable, so items with equal keys may change their relative order.
    ''' </summary>
    Public Overloads Sub Sort(ByVal SortMode As SortMode)
        Dim B As New cSort_ComboValueList(SortMode)
        MyBase.Sort(B)
    End Sub

    Enum ModeText
        Text_Value = 0
        Value_Text = 1
    End Enum

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The call passes Nur_Ab_0 before Integer_Wert, in the reverse of this constructor's parameter
    ''' order. By default values come from EnumValue.Value rather than Value_Enum, and underscores
    ''' become spaces.
    ''' </summary>
    Public Sub New(ByVal EnumTyp As Type, Optional ByVal Integer_Wert As Boolean = True, Optional ByVal Nur_Ab_0 As Boolean = False, Optional ByVal Umlaute_und_TueffStrich_ersetzen As Boolean = True)
        Init_From_Enum(EnumTyp, Nur_Ab_0, Integer_Wert, Umlaute_und_TueffStrich_ersetzen)
    End Sub

    Public Sub New(ByVal EnumTyp As Type, ByVal Ziel_Type As Type, ByVal Umlaute_und_TueffStrich_ersetzen As Boolean, Optional ByVal NurGE0 As Boolean = False, Optional ByVal Description As Boolean = True)
        Me.Init(EnumTyp, Ziel_Type, Umlaute_und_TueffStrich_ersetzen, NurGE0, Description)
    End Sub

    ''' <summary>
    ''' Loads every enum member with description texts requested and no lower-bound filter. Each
    ''' value is passed through Object into T, so T must be a type the stored value converts to. The
    ''' replacement step afterwards includes underscores.
    ''' </summary>
    Public Sub Init(Of T)(ByVal EnumTyp As System.Type, Optional ByVal Umlaute_und_TueffStrich_ersetzen As Boolean = True)
        Clear()
        Dim LST As EnumValueList = EnumValueList.Hole_EnumValues(EnumTyp, False, True)
        For Each EV In LST
            Dim V1 As Object = EV.Value
            Dim V2 As T = V1
            Add(New ComboValue(V2, EV.Name))
        Next

        If Umlaute_und_TueffStrich_ersetzen Then
            Umlaute_Ersetzen(True)
        End If
    End Sub

    ''' <summary>
    ''' Fills from Value_Enum, because Integer_Wert is passed as False. Each value is then converted
    ''' with Convert.ChangeType; when Ziel_Type is Nothing, the target becomes EnumTyp.
    ''' </summary>
    Public Sub Init(ByVal EnumTyp As Type, ByVal Ziel_Type As Type, Optional ByVal Umlaute_und_TueffStrich_ersetzen As Boolean = True, Optional ByVal NurGE0 As Boolean = False, Optional ByVal Description As Boolean = True)
        If Ziel_Type Is Nothing Then Ziel_Type = EnumTyp
        Init_From_Enum(EnumTyp, NurGE0, False, Umlaute_und_TueffStrich_ersetzen, Description)

        For Each C In Me
            C.Value = Convert.ChangeType(C.Value, Ziel_Type)
        Next
    End Sub

    ''' <summary>
    ''' Each value is looked up through Item_ByValue, and only the first matching item is removed.
    ''' Values not in the list are ignored.
    ''' </summary>
    Public Sub Remove_Values(ByVal ParamArray Values() As Object)
        For Each A In Values
            Dim B As ComboValue = Me(A)
            If Not B Is Nothing Then
                Remove(B)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keeps the first item for each value and drops later duplicates; LST only serves as a lookup
    ''' of values already seen. Items whose Value is Nothing are never looked up, so all of them are
    ''' kept. Equality is Equals through Item_ByValue, so a boxed Integer 1 and a Long 1 count as
    ''' different. Example: values 1, 2, 1, Nothing, Nothing remove only index 2.
    ''' </summary>
    Public Sub RemoveDoppelteInValue()
        Dim LST As New ComboValueList


        Dim LstItemsToRemove As New List(Of Integer)
        For II As Integer = 0 To Me.Count - 1
            Dim A = Me.Item(II)
            Dim B = If(A.Value Is Nothing, Nothing, LST(A.Value))
            If B Is Nothing Then
                LST.Add(A)
            Else
                LstItemsToRemove.Add(II)
            End If
        Next

        ' Removing from the highest stored index down keeps the lower stored indices pointing at
        ' the right items.
        For II As Integer = LstItemsToRemove.Count - 1 To 0 Step -1
            RemoveAt(LstItemsToRemove(II))
        Next

    End Sub

    ''' <summary>
    ''' Default property taking Object, so the Me(x) and LST(x) calls with Object arguments in this
    ''' class resolve here. It scans linearly and returns the first item whose Value equals
    ''' TheValue, or Nothing. TheValue must not be Nothing, because Equals is called on it.
    ''' </summary>
    Default Public ReadOnly Property Item_ByValue(ByVal TheValue As Object) As ComboValue
        Get
            For II As Integer = 0 To Count - 1
                Dim A = Item(II)
                If TheValue.Equals(A.Value) Then
                    Return A
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns the new item so callers can go on to set Checked, Tag or Value2 on it.
    ''' </summary>
    Public Function Add_CV(ByVal Text As String, ByVal Value As Object) As ComboValue
        Dim A As New ComboValue(Value, Text)
        Add(A)
        Return A
    End Function

    Public Function Add_CV(ByVal Text As String, ByVal Value As Object, ByVal ModeToString As ComboValue.enModeToString) _
                As ComboValue
        Dim A As New ComboValue(Value, Text)
        A.ModeToString = ModeToString
        Add(A)
        Return A
    End Function

    ''' <summary>
    ''' Arguments alternate text then value, the reverse of From_ParamArray, and their count must be
    ''' even. For example, Add_CVs("A", 1, "B", 2) appends A with value 1 and B with value 2.
    ''' </summary>
    Public Sub Add_CVs(ByVal ParamArray Text_Value() As Object)
        For II As Integer = 0 To Text_Value.Length - 1 Step 2
            Add_CV(Text_Value(II), Text_Value(II + 1))
        Next
    End Sub

    ''' <summary>
    ''' Appends without clearing; every added item has Value Nothing.
    ''' </summary>
    Public Sub Add_CVs_Texte(ByVal ParamArray Texte() As String)
        For II As Integer = 0 To Texte.Length - 1
            Add_CV(Texte(II), Nothing)
        Next
    End Sub

    Public Sub Add_CVs_Texte(ByVal Texte As IEnumerable(Of String))
        For II As Integer = 0 To Texte.Count - 1
            Add_CV(Texte(II), Nothing)
        Next
    End Sub

    ''' <summary>
    ''' Object.Equals lets Nothing match an item whose Value is Nothing. When nothing matches, the
    ''' loop ends with II equal to Count, which the next check turns into -1. For an empty list II
    ''' stays 0, which is greater than -1, so -1 is returned.
    ''' </summary>
    Public Function Hole_Index_Fuer_Wert(ByVal Wert As Object) As Integer
        Dim II As Integer
        For II = 0 To Count - 1
            If Object.Equals(Item(II).Value, Wert) Then
                Exit For
            End If
        Next
        If II > Count - 1 Then II = -1
        Return II
    End Function

    ''' <summary>
    ''' One item per row in row order: Value from FN_Value, Text from FN_Text, and Value2 left
    ''' Nothing.
    ''' </summary>
    Public Sub From_TB(ByVal TB As DataTable, ByVal FN_Value As String, ByVal FN_Text As String)
        Clear()
        For II As Integer = 0 To TB.Rows.Count - 1
            Dim DR As DataRow = TB.Rows(II)

            Dim CV As New ComboValue(DR.GetValue(FN_Value, Nothing), DR.GetString(FN_Text, "", DataRowVersion.Default), Nothing)
            Add(CV)
        Next
    End Sub

    ''' <summary>
    ''' Follows the DataView's own sort and filter, unlike From_TB. Value2 is read only when a third
    ''' column name is given.
    ''' </summary>
    Public Sub From_DV(ByVal DV As DataView, ByVal FN_Value As String, ByVal FN_Text As String, Optional ByVal FN_Value2 As String = "")
        Clear()
        For II As Integer = 0 To DV.Count - 1
            Dim DR As DataRow = DV(II).Row
            Dim Value2 As Object = Nothing
            If FN_Value2 <> "" Then
                Value2 = DR.GetValue(FN_Value2, "")
            End If
            Dim CV As New ComboValue(DR.GetValue(FN_Value, Nothing), DR.GetString(FN_Text, "", DataRowVersion.Default), Value2)
            Add(CV)
        Next
    End Sub

    ''' <summary>
    ''' Arguments alternate value then text, the reverse of Add_CVs, and their count must be even.
    ''' </summary>
    Public Sub From_ParamArray(ByVal ParamArray Value_Text() As Object)
        Clear()
        For II As Integer = 0 To Value_Text.Length - 1 Step 2
            Dim CV As New ComboValue(Value_Text(II), Value_Text(II + 1))
            Add(CV)
        Next
    End Sub

    ''' <summary>
    ''' Each string becomes both Value and Text, so lookups by value use the string itself.
    ''' </summary>
    Public Sub From_Strings(ByVal ParamArray Texte() As String)
        Clear()
        For II As Integer = 0 To Texte.Length - 1
            Dim Text As String = Texte(II)
            Dim CV As New ComboValue(Text, Text)
            Add(CV)
        Next
    End Sub

    Public Sub Init_From_Enum(ByVal TheEnum As System.Type, ByVal Nur_Ab_0 As Boolean, ByVal Integer_Wert As Boolean _
                              , Optional ByVal Umlaute_und_TueffStrich_ersetzen As Boolean = True, Optional ByVal Description As Boolean = True)
        ' From_EnumValues clears the list, so this replaces any existing items.
        Dim LST As EnumValueList = EnumValueList.Hole_EnumValues(TheEnum, Nur_Ab_0, Description)
        From_EnumValues(LST, Integer_Wert, Umlaute_und_TueffStrich_ersetzen)
    End Sub

    Public Sub From_Enum(ByVal TheEnum As System.Type, ByVal Integer_Wert As Boolean, Optional ByVal Umlaute_und_TueffStrich_ersetzen As Boolean = True)
        Me.Init_From_Enum(TheEnum, False, Integer_Wert, Umlaute_und_TueffStrich_ersetzen)
    End Sub


    Public Sub From_EnumValues(ByVal EVs As IEnumerable(Of EnumValue), ByVal Integer_Wert As Boolean _
                               , Optional ByVal Umlaute_und_TueffStrich_ersetzen As Boolean = True)
        Clear()
        For Each EV As EnumValue In EVs
            ' Integer_Wert chooses EnumValue.Value over Value_Enum as the stored value; in both
            ' cases the member name becomes the text.
            If Integer_Wert Then
                Add(New ComboValue(EV.Value, EV.Name))
            Else
                Add(New ComboValue(EV.Value_Enum, EV.Name))
            End If
        Next
        ' Passing True also turns underscores into spaces, after each item's own replacement.
        If Umlaute_und_TueffStrich_ersetzen Then Umlaute_Ersetzen(True)
    End Sub

    ''' <summary>
    ''' Month names come from the current culture, and Kurz selects the abbreviated forms. The
    ''' values are the month numbers 1 to 12.
    ''' </summary>
    Public Sub Init_Monate(Optional ByVal Kurz As Boolean = False)
        Clear()
        Dim DTF As DateTimeFormatInfo
        DTF = DateTimeFormatInfo.CurrentInfo

        For MON As Integer = 1 To 12
            Dim Text As String = ""
            If Kurz Then
                Text = DTF.GetAbbreviatedMonthName(MON)
            Else
                Text = DTF.GetMonthName(MON)
            End If
            Add(New ComboValue(MON, Text))
        Next
    End Sub

    ''' <summary>
    ''' Text is each value's ToString, so no element may be Nothing.
    ''' </summary>
    Public Sub Init_Nur_Values(ByVal ParamArray Values() As Object)
        Clear()

        Dim LastIndex As Integer = Values.Length - 1
        For II As Integer = 0 To LastIndex
            Add(New ComboValue(Values(II), Values(II).ToString))
        Next
    End Sub

    ''' <summary>
    ''' Both bounds are included: 3, 5 gives 3, 4, 5. A start greater than the end yields an empty
    ''' list.
    ''' </summary>
    Public Sub Init_ZahlenInt(ByVal Von_Incl As Integer, ByVal Bis_Incl As Integer)
        Clear()
        For II As Integer = Von_Incl To Bis_Incl
            Add(New ComboValue(II, II.ToString))
        Next
    End Sub

    ''' <summary>
    ''' Adds one item per day, with the Date itself as the value and FMT applied to the text. The
    ''' comparison uses full date and time, so if Von carries a later time of day than Bis, Bis's
    ''' day is not added.
    ''' </summary>
    Public Sub Init_Datum_Von_Bis(ByVal Von As Date, ByVal Bis As Date, Optional ByVal FMT As String = "dd.MM.yyyy")
        Clear()
        While Von <= Bis
            Add(New ComboValue(Von, Von.ToString(FMT)))
            Von = Von.AddDays(1)
        End While
    End Sub


    Public Sub Init_Integer_Von_Bis(ByVal Von As Integer, ByVal Bis_Incl As Integer, ByVal [Step] As Integer)
        Clear()
        While Von <= Bis_Incl
            Add(New ComboValue(Von, Von.ToString))
            ' A step of zero or less is treated as 1, so the loop always advances. For example, 0,
            ' 10, 3 gives 0, 3, 6, 9.
            Von += If([Step] > 0, [Step], 1)
        End While
    End Sub

    ''' <summary>
    ''' Text is Mask with its placeholders filled, e.g. "ID (Int32)" for an Int32 column named ID.
    ''' Value is the column name, so sorting orders by column name, not by the displayed text.
    ''' </summary>
    Public Sub Init_TB_Cols(ByVal TB As DataTable, Optional ByVal Mask As String = "[ColumnName] ([DataTypeName])", Optional ByVal Sortieren As Boolean = True)
        Clear()

        For Each DC As DataColumn In TB.Columns
            Dim R As String
            R = Mask.RplN("[ColumnName]", DC.ColumnName, "[DataTypeName]", DC.DataType.Name)
            Add_CV(R, DC.ColumnName)
        Next

        If Sortieren Then
            Sort(SortMode.Value)
        End If
    End Sub

    ''' <summary>
    ''' Indexes are list positions and must be in range, or the List indexer throws.
    ''' </summary>
    Public Sub Set_Checked_auf_Index(ByVal Checked As Boolean, ByVal ParamArray Indexe() As Integer)
        For Each II As Integer In Indexe
            Item(II).Checked = Checked
        Next
    End Sub

    ''' <summary>
    ''' Only the first item per value changes; unknown values are ignored.
    ''' </summary>
    Public Sub Set_Checked_auf_Value(ByVal Checked As Boolean, ByVal ParamArray Values() As Object)
        For Each A In Values
            Dim B As ComboValue = Me(A)
            If Not B Is Nothing Then
                B.Checked = Checked
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a new list of per-item clones, so the items are distinct but keep sharing their value
    ''' objects.
    ''' </summary>
    Public Function Clone() As ComboValueList
        Dim NewList As New ComboValueList
        For Each C In Me
            NewList.Add(C.Clone)
        Next
        Return NewList
    End Function

    ''' <summary>
    ''' Runs each item's own replacement first, then turns underscores into spaces, then forwards
    ''' the extra pairs to _RPL.
    ''' </summary>
    Public Sub Umlaute_Ersetzen(ByVal AuchUnterstrich As Boolean, ByVal ParamArray Zusaetzlich_Von_Mit() As String)
        For Each C In Me
            C.Umlaute_Ersetzen()
        Next
        If AuchUnterstrich Then
            _RPL("_", " ")
        End If
        If Zusaetzlich_Von_Mit.Length > 0 Then
            _RPL(Zusaetzlich_Von_Mit)
        End If
    End Sub

    ''' <summary>
    ''' Same as the Boolean overload, but without the underscore step.
    ''' </summary>
    Public Sub Umlaute_Ersetzen(ByVal ParamArray Zusaetzlich_Von_Mit() As String)
        For Each C In Me
            C.Umlaute_Ersetzen()
        Next
        If Zusaetzlich_Von_Mit.Length > 0 Then
            _RPL(Zusaetzlich_Von_Mit)
        End If
    End Sub

    ''' <summary>
    ''' Von_Mit is forwarded unchanged to each item, which passes it to RplN on its text.
    ''' </summary>
    Public Sub _RPL(ByVal ParamArray Von_Mit() As String)
        For Each C In Me
            C._RPL(Von_Mit)
        Next
    End Sub

    Public Sub _RPL_Unterstrich()

        _RPL("_", " ")
    End Sub

    Public Function To_tStrings_EnumTexte() As List(Of String)
        Dim Result As New List(Of String)
        For II As Integer = 0 To Me.Count - 1
            Dim A = Item(II)
            Result.Add(A.Text)
        Next
        Return Result
    End Function

    Public Sub _Entferne_Items_mit_Values(ByVal ParamArray Values() As Integer)
        For Each [Value] As Integer In Values
            _Entferne_Item_mit_Value([Value])
        Next
    End Sub

    ''' <summary>
    ''' Walks backward so RemoveAt does not shift items still to be visited, and removes every
    ''' match. Values go through CInt, so a Nothing value counts as 0 and a value that can't convert
    ''' to Integer throws. For example, 0 removes items valued 0 and items valued Nothing.
    ''' </summary>
    Public Sub _Entferne_Item_mit_Value(ByVal [Value] As Integer)
        For II As Integer = Me.Count - 1 To 0 Step -1
            Dim A = Item(II)
            If CInt(A.Value) = [Value] Then
                Me.RemoveAt(II)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Text1 becomes the text and Text2 the value.
    ''' </summary>
    Public Sub Init_FROM_tStrings2(ByVal tStrings2 As Lists.Strings2List)
        Clear()
        For Each C As Lists.Strings2 In tStrings2
            Add_CV(C.Text1, C.Text2)
        Next
    End Sub


    Public Sub SetTexteToValues()
        For Each C In Me
            C.Value = C.Text
        Next
    End Sub

    ''' <summary>
    ''' A value that can't be cast to TargetType throws, leaving the earlier items already
    ''' converted.
    ''' </summary>
    Public Sub SetValuesToType(Of TargetType)()
        For Each C In Me
            C.Value = CType(C.Value, TargetType)
        Next

    End Sub

    ''' <summary>
    ''' An empty list gives a zero-length array, since the bounds are then 0 To -1.
    ''' </summary>
    Public Function GetTexts() As String()
        Dim A(0 To Me.Count - 1) As String
        For II As Integer = 0 To Me.Count - 1
            A(II) = Me.Item(II).Text
        Next
        Return A
    End Function
End Class

''' <summary>
''' One entry: display Text, a Value and an optional Value2, plus Checked and Tag for callers. Its
''' ToString output depends on ModeToString.
''' </summary>
<Serializable()>
Public Class ComboValue


    Enum BindProp
        Text
        Value
        Value2
    End Enum

    Enum enModeToString
        Text
        Value
        TextUndValue
    End Enum

    Dim m_Text As String
    Dim m_Value As Object
    Dim m_Value2 As Object

    ''' <summary>
    ''' Defaults to TextUndValue, so ToString shows text, value and check state unless a caller
    ''' changes the mode.
    ''' </summary>
    Public ModeToString As enModeToString = enModeToString.TextUndValue

    Public Property [Checked] As Boolean
    Public Property Tag As Object

    Public Property Text As String
        Set(ByVal Value As String)
            m_Text = Value
        End Set
        Get
            Return m_Text
        End Get
    End Property


    Public Property Value As Object
        Set(ByVal Value)

            m_Value = Value
        End Set
        Get
            Return m_Value
        End Get
    End Property

    Public Property Value2 As Object
        Set(ByVal Value)
            m_Value2 = Value
        End Set
        Get
            Return m_Value2
        End Get
    End Property

    Public Sub New(ByVal ModeToString As enModeToString)
        Me.ModeToString = ModeToString
    End Sub

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Value comes before Text here, the reverse of Add_CV's parameter order.
    ''' </summary>
    Public Sub New(ByVal Value As Object, ByVal Text As String, Optional ByVal Value2 As Object = Nothing)
        m_Text = Text
        m_Value = Value
        m_Value2 = Value2
    End Sub

    ''' <summary>
    ''' In TextUndValue mode, Text "Rot" with Checked False gives "Rot-", then the value's text from
    ''' ToStringOb, then " - Check: 0".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim Result As String = ""

        Select Case Me.ModeToString
            Case enModeToString.TextUndValue
                Dim S_Value As String = m_Value.ToStringOb("Nothing")
                Result = m_Text & "-" & S_Value & " - Check: " & If([Checked], "1", "0")
            Case enModeToString.Text
                Result = Text
            Case enModeToString.Value
                Result = m_Value.ToStringOb("Nothing")
        End Select

        Return Result
    End Function

    Public Sub Umlaute_Ersetzen()
        FktString.Umlaute_Ersetzen(m_Text)
    End Sub

    ''' <summary>
    ''' MemberwiseClone copies fields shallowly. Text, Checked and ModeToString are copied, while
    ''' Value, Value2 and Tag keep referencing the same objects.
    ''' </summary>
    Public Function Clone() As ComboValue
        Return MyBase.MemberwiseClone
    End Function

    Public Sub _RPL(ByVal ParamArray Von_Mit() As String)
        m_Text = m_Text.RplN(Von_Mit)
    End Sub
End Class
End Namespace
