' Builds the label lists for a label report from an optimisation result, one list for leftover
' rests and one for cut positions. Both public methods follow the same path: GetPackagesToUse
' picks and repeats packages according to Args, labels are created per rest or per position, an
' optional filter keeps one label per key, the list is sorted by the configured sort orders, and
' SetNumberAndCount stamps each label with its position and the list length. Args must be set
' before either method is called, since every step reads it.
Imports System.ComponentModel
Imports CutOptiOnlineObjects
Imports CutOptiOnlineObjects.Reports.LabelReport
Imports DorraLor.Extensions
Imports RensaBex.OptiObjects
Imports DorviNix.Comparer

Namespace Helpers
<Serializable, TypeConverter(GetType(ExpandableObjectConverter)), Description("Etiketten-Ermitteln")>
Public Class EtikettenErmittelnArgumentsCurrent
    ''' <summary>
    ''' Read only when Args.TypLabelContent is AllePackmuser.
    ''' </summary>
    Public Property OptiOnlineProject As OptiOnlineProject
    ''' <summary>
    ''' Read only when Args.TypLabelContent is NurAktuellesPackmuster; Nothing then yields an empty
    ''' result.
    ''' </summary>
    Public Property CurrentPackage As Package
    Public Property Args As EtikettenErmittelnArguments

    Public Function GetRestLabelList() As List(Of RestLabel)
        Dim Pms = Me.GetPackagesToUse

        Dim RetVal As New List(Of RestLabel)

        For Each Pm In Pms
            For Each Rs In Pm.RestsAccordingToParameters
                Dim rel As New RestLabel With {.Rest = Rs}
                RetVal.Add(rel)
            Next
        Next

        ' Only the package-and-cut filter groups rests; under NurEinEtikettJeZuschnitt rests stay
        ' ungrouped, each package having already been taken once.
        Select Case Me.Args.Filter
            Case CutOptiOnlineObjects.En.TypLabelDetectFilter.NurEinEtikettJePackmusterUndZuschnitt
                RetVal = Me.DoNur1EikettJePackmusterUndRest(RetVal)
            Case Else
        End Select

        ' Sorting comes before numbering so NumberInList follows the final report order.
        RetVal = Me.DoSortRests(RetVal)
        Me.SetNumberAndCount(RetVal)

        Return RetVal
    End Function

    Public Function GetResultCutLabelList() As List(Of ResultCutLabel)
        Dim Pms = Me.GetPackagesToUse

        Dim RetVal As New List(Of ResultCutLabel)

        For Each Pm In Pms
            For Each ResultCut In Pm.Cuts
                For Each Pos In ResultCut.Positions
                    Dim rel As New ResultCutLabel With {.ResultPosition = Pos}
                    RetVal.Add(rel)
                Next
            Next
        Next

        Select Case Me.Args.Filter
            Case CutOptiOnlineObjects.En.TypLabelDetectFilter.NurEinEtikettJeZuschnitt
                ' Keyed on the cut's SC.Id only, so one label survives across all packages.
                RetVal = DoNur1EikettJeZuschnitt(RetVal)
            Case CutOptiOnlineObjects.En.TypLabelDetectFilter.NurEinEtikettJePackmusterUndZuschnitt
                RetVal = Me.DoNur1EikettJePackmusterUndZuschnitt(RetVal)
            Case Else
        End Select

        RetVal = Me.DoSortCuts(RetVal)
        Me.SetNumberAndCount(RetVal)

        Return RetVal
    End Function

    Private Function DoSortCuts(Lst As IEnumerable(Of ResultCutLabel)) As List(Of ResultCutLabel)

        ' Cuts are split by IsDim1 and each half is sorted with its own sort order, then the
        ' halves are concatenated rather than merged.
        Dim dimCuts = Lst.Where(Function(x) x.IsDim1).ToList
        Dim bereichCuts = Lst.Where(Function(x) Not x.IsDim1).ToList

        dimCuts.Sort(New LabelReportDataItemComparer(Me.Args.StandardSortOrders.SortsZuschnitteDim1))
        bereichCuts.Sort(New LabelReportDataItemComparer(Me.Args.StandardSortOrders.SortsZuschnitteDim2))
        Dim RetVal As New List(Of ResultCutLabel)
        ' Any value other than Dim2BeforeDim1 puts the Dim1 cuts first.
        If Me.Args.StandardSortOrders.TypLabelSortDim = En.TypLabelSortDimEnum.Dim2BeforeDim1 Then
            RetVal.AddRange(bereichCuts)
            RetVal.AddRange(dimCuts)
        Else
            RetVal.AddRange(dimCuts)
            RetVal.AddRange(bereichCuts)
        End If

        Return RetVal
    End Function

    Private Function DoSortRests(Lst As IEnumerable(Of RestLabel)) As List(Of RestLabel)
        Dim RetVal As List(Of RestLabel) = Lst.ToList
        RetVal.Sort(New LabelReportDataItemComparer(Me.Args.StandardSortOrders.SortsReste))


        Return RetVal
    End Function

    ''' <summary>
    ''' Numbers are 1-based; three labels get 1/3, 2/3 and 3/3.
    ''' </summary>
    Private Sub SetNumberAndCount(Lst As IEnumerable(Of LabelReportDataItem))
        Dim Cnt As Integer = Lst.Count
        Dim n As Integer = 1
        For Each rd In Lst
            rd.CountInList = Cnt
            rd.NumberInList = n
            n += 1
        Next
    End Sub

    Private Function DoNur1EikettJeZuschnitt(Lst As IEnumerable(Of ResultCutLabel)) As List(Of ResultCutLabel)

        ' GroupBy keeps groups in order of first appearance, and ElementAt(0) keeps the earliest
        ' label of each group, so the survivor is the one from the first package in the list.
        Dim grouped = Lst.GroupBy(Function(x) x.SC.Id)

        Dim RetVal As New List(Of ResultCutLabel)
        For Each gr In grouped
            RetVal.Add(gr.ElementAt(0))
        Next

        Return RetVal
    End Function

    Private Function DoNur1EikettJePackmusterUndZuschnitt(Lst As IEnumerable(Of ResultCutLabel)) As List(Of ResultCutLabel)

        ' Both ids are joined into one string key, so a cut appearing in two packages keeps one
        ' label per package.
        Dim grouped = Lst.GroupBy(Function(x) $"Sc{x.SC.Id}Pm{x.PM.Id}")
        Dim RetVal As New List(Of ResultCutLabel)
        For Each gr In grouped
            RetVal.Add(gr.ElementAt(0))
        Next

        Return RetVal
    End Function

    Private Function DoNur1EikettJePackmusterUndRest(Lst As IEnumerable(Of RestLabel)) As List(Of RestLabel)

        ' Same composite key as for cuts, built from the rest's Id and its PM.Id.
        Dim grouped = Lst.GroupBy(Function(x) $"Sc{x.Rest.Id}Pm{x.PM.Id}")
        Dim RetVal As New List(Of RestLabel)
        For Each gr In grouped
            RetVal.Add(gr.ElementAt(0))
        Next

        Return RetVal
    End Function

    Private Function GetPackagesToUse() As List(Of Package)

        Dim RetVal As New List(Of Package)

        ' Any other content type leaves the list empty and both public methods return empty lists.
        Select Case Me.Args.TypLabelContent
            Case CutOptiOnlineObjects.En.TypLabelContentEnum.NurAktuellesPackmuster
                If CurrentPackage IsNot Nothing Then
                    RetVal.Add(CurrentPackage)
                End If
            Case CutOptiOnlineObjects.En.TypLabelContentEnum.AllePackmuser
                RetVal.AddRange(Me.OptiOnlineProject.CalcProject.Result.Packages)
        End Select

        Dim RetVal2 As New List(Of Package)

        For Each Pm In RetVal
            ' MaxCount sets how often a package is repeated; a filter value not listed below
            ' leaves it at 0 and drops the package entirely.
            Dim MaxCount As Integer = 0
            Select Case Me.Args.Filter
                Case CutOptiOnlineObjects.En.TypLabelDetectFilter.AlleEtiketten
                    ' A package with Count 3 is added three times, so each of its rests and
                    ' positions yields three labels.
                    MaxCount = Pm.Count
                Case CutOptiOnlineObjects.En.TypLabelDetectFilter.NurEinEtikettJeZuschnitt, CutOptiOnlineObjects.En.TypLabelDetectFilter.NurEinEtikettJePackmusterUndZuschnitt
                    MaxCount = 1
                Case Else
            End Select

            For n As Integer = 1 To MaxCount
                RetVal2.Add(Pm)
            Next
        Next

        Return RetVal2
    End Function

End Class
End Namespace
