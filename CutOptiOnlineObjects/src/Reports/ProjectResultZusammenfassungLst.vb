' Builds a report data source that lists each calculated package of one dimension with its
' converted length or area figures. The constructor reads the calc project through a new
' ReportProject, filters its packages by dimension and wraps each one in a ProjectPackage, without
' grouping. Without a calc project, Packages stays Nothing.
Imports DevExpress.DataAccess.ObjectBinding
Imports IOptiObjects
Imports RensaBex.ExtensionEnum
Imports RensaBex.Base
Imports RensaBex.OptiObjects
Imports System.ComponentModel
Imports System.Runtime.Serialization.Formatters

Namespace Reports
<HighlightedClass()>
Public Class ProjectResultZusammenfassungLst
    Inherits ReportDataSources

    ''' <summary>
    ''' Casts the integer to DimensionEnum and delegates to the other constructor.
    ''' </summary>
    Sub New(ByVal Dimension As Integer)
        Me.New(CType(Dimension, DimensionEnum))
    End Sub
    Sub New(ByVal Dimension As DimensionEnum)
        Dim rp As New ReportProject
        Dim calcPrj As RensaBex.OptiObjects.Project = rp.Project?.CalcProject
        If calcPrj Is Nothing Then Exit Sub

        _Packages = New List(Of ProjectPackage)
        Dim packs = calcPrj.Result.Packages.Where(Function(x) x.Dimension = Dimension)

        For Each pack In packs
            Dim newpack As New ProjectPackage
            newpack.Package = pack
            With pack.SummariesTotal
                ' dim1 values are lengths divided by 1000, so CutLengthTotal stays 0 for them;
                ' other dimensions also record cut length divided by 1000 and areas divided by
                ' 1000000.
                If Dimension = DimensionEnum.dim1 Then
                    newPack.AreaOrLengthTotal += .SumDim1HeightBlancs / 1000
                    newPack.AreaOrLengthPacked += .SumDim1HeightPacked / 1000
                    ' Takes the project-wide gain for this dimension, so every package in the list
                    ' carries the same value.
                    newPack.GainPercentTotal = calcPrj.Result.GainInfos.GainInfoDim1.GainProz
                Else
                    newPack.CutLengthTotal += .SumDim2CuttingLength / 1000
                    newPack.AreaOrLengthTotal += .SumDim2AreaBlancs / 1000000
                    newPack.AreaOrLengthPacked += .SumDim2AreaPacked / 1000000
                    newPack.GainPercentTotal = calcPrj.Result.GainInfos.GainInfoDim2.GainProz
                End If
            End With
            Packages.Add(newpack)
        Next
    End Sub
    Public class ProjectPackage
        Public Property Package As Package
        Public Property CutLengthTotal As Double
        Public Property AreaOrLengthPacked As Double
        Public Property AreaOrLengthTotal As Double
        Public Property GainPercentTotal As Double
    End class

    ''' <summary>
    ''' Set only in the constructor through _Packages.
    ''' </summary>
    public ReadOnly Property Packages As List(Of ProjectPackage)
End Class
End Namespace
