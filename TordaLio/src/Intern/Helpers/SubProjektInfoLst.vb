Imports IOptiObjects

Namespace Intern.Helpers

    ''' <summary>
    ''' The sub-projects of a calculation, one per material and PriorityFIX.
    ''' </summary>
    Friend Class SubProjektInfoLst
        Inherits List(Of SubProjektInfo)

        ''' <summary>
        ''' The first with this material and PriorityFIX, or Nothing.
        ''' </summary>
        Public Function Hole_Pro_mit_MA_Und_SB_PrioFix(MaterialKey As String, PriorityFix As Integer) As SubProjektInfo
            Return Me.FirstOrDefault(Function(x) x.SubProject.Source.MaterialKey = MaterialKey AndAlso x.SubProject.Source.PriorityFIX = PriorityFix)
        End Function

        ''' <summary>
        ''' The first with this material, whatever its PriorityFIX, or Nothing.
        ''' </summary>
        Public Function Hole_Pro_mit_MA(MaterialKey As String) As SubProjektInfo
            Return Me.FirstOrDefault(Function(x) x.SubProject.Source.MaterialKey = MaterialKey)
        End Function

        ''' <summary>
        ''' By material key (ordinal), then by PriorityFIX ascending, after the compare values are
        ''' made valid (Nothing key becomes "", a negative PriorityFIX 100).
        ''' </summary>
        Public Sub SortForMaterialPriority()
            For Each Info In Me
                FktSubProject.CheckCompareProps(Info.SubProject.Source)
            Next
            Sort(Function(x, y)
                     Dim Ret = String.CompareOrdinal(x.SubProject.Source.MaterialKey, y.SubProject.Source.MaterialKey)
                     If Ret = 0 Then Ret = x.SubProject.Source.PriorityFIX.CompareTo(y.SubProject.Source.PriorityFIX)
                     Return Ret
                 End Function)
        End Sub

    End Class

End Namespace
