Imports IOptiObjects
Imports TordaLio.Optimieren

''' <summary>
''' The calculation's entry: optimises a project's source and puts the result into the project.
''' </summary>
Public Class Calculation

    ''' <summary>
    ''' Checks ids and keys, splits the source into sub-projects (one per material and PriorityFIX),
    ''' optimises each with the bar (Dim1) or sheet (Dim2) engine, post-processes it, and merges
    ''' them into a new Project.Result. A material's cuts all go to its sub-project with the lowest
    ''' PriorityFIX; each further sub-project of that material gets what the one before left unused.
    ''' Refused input raises CalcException.
    ''' </summary>
    Public Shared Sub DoCalculate(ByVal Factory As IFactory, ByVal Project As IProject)

        Dim Source As ISource = Project.Source

        FktProject.CheckIdsAndKeysForSource(Source)

        Project.Result = Factory.CreateOptiObject(Of IResult)

        Dim IdHelper As New Intern.Helpers.IdHelper
        Dim Prev As ISubProject = Nothing

        For Each TpInfo In FktSource.Hole_TeilProjekte_GruppiertNach_SB_PrioFix_unbd_Material(Factory, Source)

            Dim SubProject As ISubProject = TpInfo.SubProject
            SubProject.Source.Dimension = TpInfo.Material.Dimension
            SubProject.Source.CutWidth = TpInfo.Material.CutWidth

            If Prev IsNot Nothing AndAlso Prev.Source.MaterialKey = SubProject.Source.MaterialKey Then
                For Each NotUsed In Prev.Result.NotUsedCuts
                    Dim Cut As ISourceCut = CType(CType(Prev.Source.Cuts.ItemById(NotUsed.SourceItemId), ICloneDeep).CloneDeep, ISourceCut)
                    Cut.Count = NotUsed.Count
                    SubProject.Source.Cuts.AddItem(Cut)
                Next
            Else
                SubProject.Source.Cuts.AddItemRange(Source.Cuts.GetItemsByMaterial(SubProject.Source.MaterialKey, True))
            End If

            Project.Result.SubProjects.AddItem(SubProject)

            ' The engines raise OnFinish before Start returns, so SubProject.Result is built then.
            Dim Pack As PackBase
            If SubProject.Source.Dimension = DimensionEnum.Dim2 Then
                Pack = New PackDim2
            Else
                Pack = New PackDim1
            End If
            Pack.Start(Factory, SubProject)

            FktCalc.DoAfterDxOpti(Factory, SubProject)

            FktSubProject.SetIdsToSource(IdHelper, SubProject)
            FktSubProject.SetIdsToResult(IdHelper, SubProject)

            Prev = SubProject
        Next

        FktCreateMainProject.DoCreateMainProject(Factory, Project)

    End Sub

End Class
