' Holds the cut-edge allowances (Schnittansätze) for the four sides of a package.
' CuttingApproaches keeps one CuttingApproachLst per side, and each list holds CuttingApproach
' entries with a millimetre value, a side and an edge type. CKantenTyps is a list of edge types
' that its own add methods keep free of repeats. Entries are created through
' CuttingApproachLst.Add_Value, fetched per side with Item_By_Side and ordered in place by
' Sort_All. The four side lists start as Nothing and must be assigned before they are sorted.
Imports System.ComponentModel
Imports IOptiObjects
Imports RensaBex.Base
Imports RensaBex.Sort
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization

Namespace OptiObjects

    ''' <summary>
    ''' Ordered list of edge types in which Add_Typ and Add_Typen add each value at most once; the
    ''' inherited Add and AddRange do not check, so only these two methods keep the list free of
    ''' repeats.
    ''' </summary>
    <Serializable()>
    Public Class CKantenTyps : Inherits ListBase(Of CutSideEnum)
        ''' <summary>
        ''' A linear Contains check runs before adding, so adding a type already present leaves
        ''' Count unchanged and keeps the first insertion order.
        ''' </summary>
        Public Sub Add_Typ(KantenTyp As CutSideEnum)
            If Me.Contains(KantenTyp) Then
                Exit Sub
            End If
            Me.Add(KantenTyp)
        End Sub

        ''' <summary>
        ''' Merges another list through Add_Typ, so types already present are skipped; passing
        ''' Nothing fails as soon as the For Each starts.
        ''' </summary>
        Public Sub Add_Typen(KantenTyps As CKantenTyps)
            For Each kt As CutSideEnum In KantenTyps
                Add_Typ(kt)
            Next
        End Sub

        ''' <summary>
        ''' Joins the first character of each type's enum name with " / ": an empty list yields "",
        ''' and a list holding only cutting yields "c".
        ''' </summary>
        Public Function Get_TextShort() As String
            Dim str As String = ""
            For i As Integer = 0 To Me.Count - 1
                If i > 0 Then
                    str &= " / "
                End If
                Dim kt1 As CutSideEnum = Me(i)
                str &= kt1.ToString.Substring(0, 1)
            Next
            Return str
        End Function

        Public Overrides Function ToString() As String
            Return String.Format("Count: {0}", Count)
        End Function

        ''' <summary>
        ''' Returns a new list with the same values in the same order; the items are enum values, so
        ''' later changes to either list do not reach the other.
        ''' </summary>
        Public Function Clone() As CKantenTyps
            Dim ktns As New CKantenTyps
            ktns.AddRange(Me)
            Return ktns
        End Function
    End Class


    <Serializable(), Description("Schnittansätze")>
    Public Class CuttingApproachLst
        Inherits CollectionBaseIdTag(Of CuttingApproach)

        ''' <summary>
        ''' Creates, appends and returns a new entry. Side is not set here and keeps its default,
        ''' and the Single Value_Scaled is widened to Double, defaulting to 0.
        ''' </summary>
        Public Function Add_Value(Value As Double, KantenTyp As CutSideEnum, Optional Value_Scaled As Single = 0) As CuttingApproach
            Dim neu As New CuttingApproach
            neu.Value = Value
            neu.KantenTyp = KantenTyp
            neu.Value_Scaled = Value_Scaled

            Me.Add(neu)
            Return neu
        End Function

    End Class

    <Serializable()>
    <TypeConverter(GetType(ExpandableObjectConverter)), Description("Schnittansatz")>
    Public Class CuttingApproach
        Inherits IdTag
        Implements ICuttingApproach

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Wert in mm
        ''' </summary>
        <Description("Wert in mm")>
        Public Property Value() As Double Implements ICuttingApproach.Value
            Get
                Return Me._Value
            End Get
            Set(ByVal value As Double)
                SetValue(Me._Value, value, "Value")
            End Set
        End Property
        Private _Value As Double

        ''' <summary>
        ''' wo dieses Maß liegt, welche Seite
        ''' </summary>
        <Description("wo dieses Maß liegt, welche Seite")>
        Public Property Side() As SideEnum Implements ICuttingApproach.Side
            Get
                Return Me._Side
            End Get
            Set(ByVal value As SideEnum)
                SetValue(Me._Side, value, "Side")
            End Set
        End Property
        Private _Side As SideEnum

        <Description("Kantentyp (Schnitt, Sägen)")>
        Public Property KantenTyp() As CutSideEnum Implements ICuttingApproach.KantenTyp
            Get
                Return Me._KantenTyp
            End Get
            Set(ByVal value As CutSideEnum)
                SetValue(Me._KantenTyp, value, "KantenTyp")
            End Set
        End Property
        ''' <summary>
        ''' New entries use the cutting edge type unless KantenTyp is assigned.
        ''' </summary>
        Private _KantenTyp As CutSideEnum = CutSideEnum.cutting

        ''' <summary>
        ''' skalierter Wert z. B. in Inch
        ''' </summary>
        <NonSerialized()>
        Private _Value_Scaled As Double
        ''' <summary>
        ''' The property is excluded from XML and JSON and its field from binary serialization, so
        ''' after loading it reads 0 until it is set again.
        ''' </summary>
        <XmlIgnore(), JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
        Public Property Value_Scaled As Double
            Get
                Return Me._Value_Scaled
            End Get
            Set(value As Double)
                Me._Value_Scaled = value
            End Set
        End Property

        Public Function Clone() As CuttingApproach
            ' MemberwiseClone makes a shallow copy: value fields are copied, and any reference
            ' fields are shared with the source.
            Return Me.MemberwiseClone
        End Function

        Public Overrides Function ToString() As String
            ' Example: Value 12.5, Value_Scaled 0.49 and Side left give "12.5,0.49 - left" under a
            ' culture that uses a dot as the decimal separator.
            Return String.Format("{0},{1} - {2}", Me.Value.ToString, Me.Value_Scaled.ToString, Me.Side.ToString)
        End Function

    End Class




    ''' <summary>
    ''' One allowance list per side; the constructor creates none of them, so each stays Nothing
    ''' until assigned.
    ''' </summary>
    <Serializable>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    <Description("Schnittansätze für jede Seite")>
    Public Class CuttingApproaches
        Implements ICuttingApproaches

        Public Sub New()
        End Sub

        <Description("links")>
        Public Property Left() As CuttingApproachLst
            Get
                Return Me._Left
            End Get
            Set(ByVal value As CuttingApproachLst)
                Me._Left = value
            End Set
        End Property
        Private _Left As CuttingApproachLst

        ''' <summary>
        ''' The interface setter converts an IEnumerable to the concrete list type at runtime, so
        ''' the value must really be a CuttingApproachLst or the conversion throws; Top, Right and
        ''' Bottom follow the same pattern, and each getter hands out the same list instance.
        ''' </summary>
        Private Property ICuttingApproaches_Left() As IEnumerable(Of ICuttingApproach) Implements ICuttingApproaches.Left
            Get
                Return Me.Left
            End Get
            Set(ByVal value As IEnumerable(Of ICuttingApproach))
                Me.Left = value
            End Set
        End Property

        <Description("oben")>
        Public Property Top() As CuttingApproachLst
            Get
                Return Me._Top
            End Get
            Set(ByVal value As CuttingApproachLst)
                Me._Top = value
            End Set
        End Property
        Private _Top As CuttingApproachLst

        Private Property ICuttingApproaches_Top() As IEnumerable(Of ICuttingApproach) Implements ICuttingApproaches.Top
            Get
                Return Me.Top
            End Get
            Set(ByVal value As IEnumerable(Of ICuttingApproach))
                Me.Top = value
            End Set
        End Property

        <Description("rechts")>
        Public Property Right() As CuttingApproachLst
            Get
                Return Me._Right
            End Get
            Set(ByVal value As CuttingApproachLst)
                Me._Right = value
            End Set
        End Property
        Private _Right As CuttingApproachLst

        Private Property ICuttingApproaches_Right() As IEnumerable(Of ICuttingApproach) Implements ICuttingApproaches.Right
            Get
                Return Me.Right
            End Get
            Set(ByVal value As IEnumerable(Of ICuttingApproach))
                Me.Right = value
            End Set
        End Property

        <Description("unten")>
        Public Property Bottom() As CuttingApproachLst
            Get
                Return Me._Bottom
            End Get
            Set(ByVal value As CuttingApproachLst)
                Me._Bottom = value
            End Set
        End Property
        Private _Bottom As CuttingApproachLst

        Private Property ICuttingApproaches_Bottom() As IEnumerable(Of ICuttingApproach) Implements ICuttingApproaches.Bottom
            Get
                Return Me.Bottom
            End Get
            Set(ByVal value As IEnumerable(Of ICuttingApproach))
                Me.Bottom = value
            End Set
        End Property


        ''' <summary>
        ''' Sorts all four lists in place with one shared CSort_CuttingApproach comparer; all four
        ''' must be assigned beforehand, since calling Sort on a Nothing list throws.
        ''' </summary>
        Public Sub Sort_All()
            Dim c As IComparer(Of CuttingApproach) = New CSort_CuttingApproach
            Me.Left.Sort(c)
            Me.Right.Sort(c)
            Me.Top.Sort(c)
            Me.Bottom.Sort(c)
        End Sub

        ''' <summary>
        ''' Maps a side to its list. none, horizont and any other value fall through to Nothing, so
        ''' callers must handle a Nothing result. For example, SideEnum.top returns Top, which is
        ''' itself Nothing if it was never assigned.
        ''' </summary>
        Public Function Item_By_Side(Side As SideEnum) As CuttingApproachLst
            Select Case Side
                Case SideEnum.left
                    Return Me.Left
                Case SideEnum.top
                    Return Me.Top
                Case SideEnum.right
                    Return Me.Right
                Case SideEnum.bottom
                    Return Me.Bottom
                Case SideEnum.none, SideEnum.horizont
                    'nix tun
            End Select
            Return Nothing
        End Function

        Public Overrides Function ToString() As String
            ' Always returns an empty string, so the object has no text summary of its own.
            Return ""
        End Function
    End Class


End Namespace
