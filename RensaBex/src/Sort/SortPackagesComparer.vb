' Orders packages by a list of sort keys applied one after another. The first key that gives a
' non-equal result decides, and later keys only break ties. Compare needs the Source and SortMode
' that the two-argument constructor stores. It looks up both packages' source blancs in that
' Source before checking any key, and the Material, SourceBlancHeight and SourceBlancId keys read
' those blancs.
Imports IOptiObjects
Imports RensaBex.OptiObjects
Namespace Sort
    Public Class SortPackagesComparer
        Implements IComparer(Of Package)

        Private SortMode() As SortModePackagesEnum
        Private Source As Source
        Public Sub New()
        End Sub
        Public Sub New(Source As Source, SortMode As SortModePackagesEnum())
            Me.SortMode = SortMode
            Me.Source = Source
        End Sub
        Public Function Compare(x As Package, y As Package) As Integer Implements IComparer(Of Package).Compare
            Dim Item1 As SourceBlanc = Me.Source.Blancs.ItemById(x.SourceBlancId)
            Dim Item2 As SourceBlanc = Me.Source.Blancs.ItemById(y.SourceBlancId)
            Dim Vgl As Wie = Wie.X_Gleich_Y

            ' With an empty SortMode array the loop never runs and every pair compares equal.
            For i As Integer = 0 To Me.SortMode.Length - 1

                Select Case SortMode(i)
                    Case SortModePackagesEnum.Material
                        Vgl = String.Compare(Item1.MaterialKey, Item2.MaterialKey)
                    Case SortModePackagesEnum.Id
                        ' Id and SourceBlancId subtract x from y's counterpart in x-first order,
                        ' while PackageCount, Gain and SourceBlancHeight subtract in y-first
                        ' order, so those keys sort in the opposite direction. For example, counts
                        ' 3 and 5 give 5-3=2, which maps to X_Groesser_Y.
                        Vgl = WieVonDiff(x.Id - y.Id)
                    Case SortModePackagesEnum.PackageCount
                        Vgl = WieVonDiff(y.Count - x.Count)
                    Case SortModePackagesEnum.Gain
                        ' Gains are compared after Rint4, so gains that Rint4 maps to the same
                        ' value count as equal.
                        Dim iN1 = Rint4(x.GainInfo.Gain)
                        Dim iN2 = Rint4(y.GainInfo.Gain)
                        Vgl = WieVonDiff(iN2 - iN1)
                    Case SortModePackagesEnum.SourceBlancHeight
                        Vgl = WieVonDiff(Item2.CalculationHeight - Item1.CalculationHeight)
                    Case SortModePackagesEnum.SourceBlancId
                        Vgl = WieVonDiff(Item1.Id - Item2.Id)
                    Case SortModePackagesEnum.SourceBlancDimension
                        Vgl = FktAllg.Check_Reverse(FktAllg.Check_Gleichheit_XY(x.Dimension, y.Dimension))
                End Select

                ' Any non-zero result settles the order, and the remaining keys are skipped.
                If CInt(Vgl) <> 0 Then Exit For
            Next
            Return CInt(Vgl)
        End Function


        ''' <summary>
        ''' Only the sign of Diff matters: -2 maps to X_Kleiner_Y, 0 to X_Gleich_Y and 7 to
        ''' X_Groesser_Y.
        ''' </summary>
        Private Function WieVonDiff(Diff As Double) As Wie
            Return If(Diff < 0, Wie.X_Kleiner_Y, If(Diff > 0, Wie.X_Groesser_Y, Wie.X_Gleich_Y))
        End Function

    End Class
End Namespace
