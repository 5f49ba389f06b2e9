' Geometry helpers for layout drawing. OptiLine is a list of CLine segments, and CLine holds two
' PointF end points with derived deltas and length. CMargins holds four side margins that can be
' added, rotated and summed. CSortMode_Packages is an ordered list of package sort modes with an
' order-sensitive comparison.
Imports System
Imports System.ComponentModel
Imports System.Drawing

Namespace Helpers
    <Serializable>
    <TypeConverter(GetType(RensaBex.TypeConverter.UniversalCollectionTypeConverter))>
    Public Class OptiLine
        Inherits List(Of CLine)
        ''' <summary>
        ''' Returns the same instance it appended, so later changes made through the result show up
        ''' in the list.
        ''' </summary>
        Public Function Add_Line(ByVal P1 As PointF, ByVal P2 As PointF) As CLine
            Dim Line As New CLine(P1, P2)
            Me.Add(Line)
            Return Line
        End Function

    End Class

    <Serializable>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class CLine
        ''' <summary>
        ''' PointF stores Single values, so coordinates keep only about seven significant digits.
        ''' </summary>
        Public P1 As PointF
        Public P2 As PointF

        Public Sub New()
            'nothing init
        End Sub

        Public Sub New(ByVal P1 As PointF, ByVal P2 As PointF)
            Me.P1 = P1
            Me.P2 = P2
        End Sub

        Public Sub Init(ByVal P1 As PointF, ByVal P2 As PointF)
            Me.P1 = P1
            Me.P2 = P2
        End Sub

        ''' <summary>
        ''' The Double arguments are narrowed to Single when the PointF values are built.
        ''' </summary>
        Public Sub Init(ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double)
            Me.P1 = New PointF(X1, Y1)
            Me.P2 = New PointF(X2, Y2)
        End Sub

        ''' <summary>
        ''' horizontale Vektor oder senkrecht
        ''' </summary>
        Public ReadOnly Property IsHor() As Boolean
            Get
                ' Tests exact Y equality: a slightly sloped segment is not horizontal, and a
                ' vertical segment also gives False.
                Return Me.P1.Y = P2.Y
            End Get
        End Property


        ''' <summary>
        ''' Delta X von 1 nach 2
        ''' </summary>
        Public ReadOnly Property dX() As Double
            Get
                ' Signed difference: a segment from (5,0) to (2,0) gives -3.
                Return Me.P2.X - Me.P1.X
            End Get
        End Property

        ''' <summary>
        ''' Delta Y von 1 nach 2
        ''' </summary>
        Public ReadOnly Property dY() As Double
            Get
                Return Me.P2.Y - Me.P1.Y
            End Get
        End Property

        ''' <summary>
        ''' die Länge der Strecke
        ''' </summary>
        Public ReadOnly Property Length() As Double
            Get
                Dim deltaX As Double = Me.dX
                Dim deltaY As Double = Me.dY
                ' Euclidean distance, independent of direction; from (0,0) to (3,4) it gives 5.
                Return Math.Sqrt(deltaX * deltaX + deltaY * deltaY)
            End Get
        End Property

        Public Function Clone() As CLine
            ' A shallow copy is enough because PointF is a value type, so the clone's points are
            ' independent of the original.
            Return DirectCast(Me.MemberwiseClone, CLine)
        End Function

        Public Overrides Function ToString() As String
            Return Me.P1.ToString & " - " & Me.P2.ToString
        End Function

    End Class

    <Serializable>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class CMargins

        Public Sub New()
            'nothing init
        End Sub

        Public Sub New(ByVal Left As Double, ByVal Right As Double, ByVal Top As Double, ByVal Bottom As Double)
            Init(Left, Right, Top, Bottom)
        End Sub

        Public Sub Init(ByVal Left As Double, ByVal Right As Double, ByVal Top As Double, ByVal Bottom As Double)
            Me.Left = Left
            Me.Right = Right
            Me.Top = Top
            Me.Bottom = Bottom
        End Sub


        ''' <summary>
        ''' Adds each side of Margins scaled by Fak; for example, Left 10 plus Left 4 with Fak 0.5
        ''' gives 12, and Fak -1 subtracts.
        ''' </summary>
        Public Sub Add_Margins(ByVal Margins As CMargins, Optional ByVal Fak As Double = 1.0)
            Me.Left += Margins.Left * Fak
            Me.Right += Margins.Right * Fak
            Me.Top += Margins.Top * Fak
            Me.Bottom += Margins.Bottom * Fak
        End Sub

        Public Sub DoRotateRight()
            ' Turns the margins a quarter clockwise: L1 R2 T3 B4 becomes L4 R3 T1 B2. All
            ' arguments are read before Init assigns, so no side is overwritten too early.
            Me.Init(Left:=Me.Bottom, Right:=Me.Top, Top:=Me.Left, Bottom:=Me.Right)
        End Sub

        Public ReadOnly Property IsAll0() As Boolean
            Get
                If Me.Left <> 0 Then Return False
                If Me.Right <> 0 Then Return False
                If Me.Top <> 0 Then Return False
                If Me.Bottom <> 0 Then Return False
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Total horizontal margin; Height gives the vertical total in the same way.
        ''' </summary>
        Public ReadOnly Property Width() As Double
            Get
                Return Me.Left + Me.Right
            End Get
        End Property

        Public ReadOnly Property Height() As Double
            Get
                Return Me.Top + Me.Bottom
            End Get
        End Property

        Public Function Clone() As CMargins
            Return DirectCast(Me.MemberwiseClone, CMargins)
        End Function

        Public Property Left() As Double
        Public Property Right() As Double
        Public Property Top() As Double
        Public Property Bottom() As Double

        Public Overrides Function ToString() As String
            Return "LRTB: " & Me.Left & "/" & Me.Right & "/" & Me.Top & "/" & Me.Bottom
        End Function

    End Class

    <Serializable>
    <TypeConverter(GetType(RensaBex.TypeConverter.UniversalCollectionTypeConverter))>
    Public Class CSortMode_Packages
        Inherits List(Of IOptiObjects.SortModePackagesEnum)

        Public Sub Init_From_Array(ByVal ParamArray SortMode_Packages() As IOptiObjects.SortModePackagesEnum)

            ' Clears the list first, so it ends up holding exactly the given modes in the given
            ' order.
            Me.Clear()
            For Each O As IOptiObjects.SortModePackagesEnum In SortMode_Packages
                MyBase.Add(O)
            Next O
        End Sub

        ''' <summary>
        ''' Items ungleich checken
        ''' </summary>
        Public Overloads Function Equals(ByVal obj As RensaBex.Helpers.CSortMode_Packages) As Boolean

            ' Order-sensitive, so the same modes in a different order count as unequal. Because it
            ' is Overloads, it runs only when the argument's static type is CSortMode_Packages;
            ' otherwise Object.Equals applies.
            If obj.Count <> Me.Count Then Return False

            For N As Integer = 0 To Me.Count - 1
                If Me.Item(N) <> obj.Item(N) Then Return False
            Next
            Return True
        End Function
        Public Overrides Function ToString() As String
            Return String.Format("Count: {0}", Me.Count)
        End Function
    End Class

End Namespace
