Imports DevExpress.DataAccess.ObjectBinding
Imports IOptiObjects
Imports RensaBex.ExtensionEnum
Imports RensaBex.Base
Imports RensaBex.OptiObjects
Imports System.ComponentModel
Imports System.Runtime.Serialization.Formatters

Namespace Reports
''' <summary>
''' Builds one row per distinct SourceCut from the calculated packages of the requested dimension,
''' with its usage summed over all of them.
''' </summary>
<HighlightedClass()>
Public Class ProjectResultUsedCutLst
    Inherits ReportDataSources
    ''' <summary>
    ''' CType does not check that the integer is a defined DimensionEnum value.
    ''' </summary>
    Sub New(ByVal Dimension As Integer)
        Me.New(CType(Dimension, DimensionEnum))
    End Sub
    Sub New(ByVal Dimension As DimensionEnum)
        Dim rp As New ReportProject
        Dim calcPrj As RensaBex.OptiObjects.Project = rp.Project?.CalcProject
        ' Without a calculated project the list stays Nothing.
        If calcPrj Is Nothing Then Exit Sub

        _ProjectUsedCuts = New List(Of ProjectUsedCut)
        Dim packs = calcPrj.Result.Packages.Where(Function(x) x.Dimension = Dimension)
        ' Collects every package's cuts so that one SourceCut used in several patterns falls into
        ' a single group.
        Dim cuts As New List(Of ResultCut)
        For Each pack In packs
            cuts.AddRange(pack.Cuts)
        Next

        ' Groups by SourceCut's default equality, in order of first appearance.
        For Each cutsgroup In cuts.GroupBy(Function(x) x.SourceCut)
            Dim ucut As New ProjectUsedCut
            ucut.SourceCut = cutsgroup.Key
            For Each c In cutsgroup
                ' Count within the pattern times the owning package's count, e.g. 3 per pattern
                ' used 4 times gives 12.
                ucut.CountOfCut += c.Count * c.Owner.Count
            Next
            ' If no package matches the dimension, no row is added and the list stays empty rather
            ' than Nothing.
            ProjectUsedCuts.Add(ucut)
        Next


    End Sub
    Public class ProjectUsedCut
        Public Property SourceCut As SourceCut
        Public Property CountOfCut As Integer
    End class

    public ReadOnly Property ProjectUsedCuts As List(Of ProjectUsedCut)
End Class
End Namespace
