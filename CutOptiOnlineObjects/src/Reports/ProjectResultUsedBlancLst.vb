' Builds a report data source that summarises the calculated project's packages of one dimension,
' with one entry per SourceBlanc. The constructor reads the calc project through a new
' ReportProject. It groups the matching packages by SourceBlanc and fills one ProjectUsedBlanc per
' group. The read-only totals then sum over that list. If there is no calc project, the list stays
' Nothing and every total reports 0.
Imports DevExpress.DataAccess.ObjectBinding
Imports IOptiObjects
Imports RensaBex.ExtensionEnum
Imports RensaBex.Base
Imports RensaBex.OptiObjects
Imports System.ComponentModel
Imports System.Runtime.Serialization.Formatters

Namespace Reports
<HighlightedClass()>
Public Class ProjectResultUsedBlancLst
    Inherits ReportDataSources
    ''' <summary>
    ''' Casts the integer to DimensionEnum and delegates, so both overloads build the same data.
    ''' </summary>
    Sub New(ByVal Dimension As Integer)
        Me.New(CType(Dimension, DimensionEnum))
    End Sub
    Sub New(ByVal Dimension As DimensionEnum)
        Dim rp As New ReportProject
        Dim calcPrj As RensaBex.OptiObjects.Project = rp.Project?.CalcProject
        ' Leaving here skips creating the list, so ProjectUsedBlancs stays Nothing; the total
        ' properties handle that with ?. and If.
        If calcPrj Is Nothing Then Exit Sub

        _ProjectUsedBlancs = New List(Of ProjectUsedBlanc)
        Dim packs = calcPrj.Result.Packages.Where(Function(x) x.Dimension = Dimension)

        For Each packGroup In packs.GroupBy(Function(x) x.SourceBlanc)
            Dim ublanc As New ProjectUsedBlanc
            ublanc.SourceBlanc = packGroup.Key
            For Each pack In packGroup.ToList
                ublanc.CountOfBlanc += pack.Count
                ' Gain is weighted by pack count: packs with Count 2, Gain 0.8 and Count 3, Gain
                ' 0.9 add 1.6 + 2.7 = 4.3.
                ublanc.GainPercent += pack.GainInfo.Gain * pack.Count
                For Each cut In pack.Cuts
                    ' Each cut's count is multiplied by the number of times the pack is used, so
                    ' every repetition of a pack counts all of its cuts.
                    ublanc.CountCutsTotal += cut.Count * pack.Count
                Next
                ' dim1 accumulates lengths; any other dimension accumulates areas.
                If Dimension = DimensionEnum.dim1 Then
                    ublanc.AreaOrLengthTotal += pack.SummariesTotal.SumDim1CalcHeightBlancs
                    ublanc.AreaOrLengthPacked += pack.SummariesTotal.SumDim1HeightPacked
                Else
                    ublanc.AreaOrLengthTotal += pack.SummariesTotal.SumDim2CalcAreaBlancs
                    ublanc.AreaOrLengthPacked += pack.SummariesTotal.SumDim2AreaPacked
                End If

            Next
            ' The divisor is 1000 for dim1 lengths and 1000000 for areas, applied once after all
            ' packs of the group are summed.
            Dim Umr As Integer = If(Dimension = DimensionEnum.dim1, 1000, 1000000)
            ublanc.AreaOrLengthTotal /= Umr
            ublanc.AreaOrLengthPacked /= Umr
            ' Turns the weighted sum into a weighted average and then a percentage: 4.3 / 5 =
            ' 0.86, giving 86.
            ublanc.GainPercent = ublanc.GainPercent / ublanc.CountOfBlanc
            ublanc.GainPercent *= 100
            ProjectUsedBlancs.Add(ublanc)
        Next


    End Sub
    Public class ProjectUsedBlanc
        Public Property SourceBlanc As SourceBlanc
        Public Property CountOfBlanc As Integer

        Public Property CountCutsTotal As Integer
        Public Property AreaOrLengthTotal As Double
        Public Property AreaOrLengthPacked As Double
        Public Property GainPercent As Double
    End class
    ''' <summary>
    ''' Sums across all groups; If turns the Nothing from a list that was never created into 0.
    ''' </summary>
    Public ReadOnly Property SumAreaOrLengthTotal As Double
        Get
            Return If(ProjectUsedBlancs?.Sum(Function(x)x.AreaOrLengthTotal), 0)
        End Get
    End Property
    Public ReadOnly Property SumAreaOrLengthPacked As Double
        Get
            Return If(ProjectUsedBlancs?.Sum(Function(x)x.AreaOrLengthPacked), 0)
        End Get
    End Property
    ''' <summary>
    ''' Ratio of packed to total over all groups, e.g. 8 / 10 = 0.8; it returns 0 when the total is
    ''' not positive, which avoids dividing by zero.
    ''' </summary>
    Public ReadOnly Property GainTotal As Double
        Get
            Dim Area = SumAreaOrLengthTotal
            If Area > 0 Then
                Return SumAreaOrLengthPacked / Area
            Else
                return 0
            End If
        End Get
    End Property
    Public ReadOnly Property GainTotalPercent As Double
        Get
            return GainTotal * 100
        End Get
    End Property
    ''' <summary>
    ''' Filled only by the constructor through the backing field _ProjectUsedBlancs; Nothing when no
    ''' calc project was found.
    ''' </summary>
    public ReadOnly Property ProjectUsedBlancs As List(Of ProjectUsedBlanc)
End Class
End Namespace
