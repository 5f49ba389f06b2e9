' Merges every sub-project result into the main project. Each package first gets its cut counts,
' and then the sub-project's packages are appended to the project result. Afterwards used and
' unused items, weighted gains, statistics and the mixed-dimension flag are derived for the whole
' project.
Imports IOptiObjects
Imports TordaLio.Gt
Imports rso = IOptiObjects


Friend Class FktCreateMainProject

  Public Shared Sub DoCreateMainProject(ByVal Factory As rso.IFactory, ByVal Project As rso.IProject)

    For Each SubPr As rso.ISubProject In Project.Result.SubProjects

      Call AnpassenPackages(SubPr)
      Call UebernehmenSubProject(Factory, Project, SubPr)
    Next SubPr

    Call FktResult.Create_Used_Items(Factory, Project.Result)
    Call FktResult.Create_UnUsed_Items(Factory, Project.Source, Project.Result)

    Call FktProject.CreateSummariesAndGainsProjekt(Factory, Project)

    Call FktProject.CreateStatistics(Project)

    Call FktProject.SetDimensionMulti(Project)

  End Sub

  Private Shared Sub AnpassenPackages(ByVal SubPr As rso.ISubProject)

    For Each Pack As rso.IPackage In SubPr.Result.Packages

      Dim CountCutsTotal1Pg As Integer = 0

      ' Counts positions over all cuts of one package; cuts with 3 and 2 positions give 5.
      Pack.Cuts.ForEachRs(Sub(x) CountCutsTotal1Pg += x.Positions.Count)
      Pack.CutsCountTotal1Pg = CountCutsTotal1Pg

      Dim CountCutsTotalAllOfThis As Integer = 0

      ' The same sum multiplied by Pack.Count: 5 positions with Count 4 give 20.
      Pack.Cuts.ForEachRs(Sub(x) CountCutsTotalAllOfThis += x.Positions.Count * Pack.Count)
      Pack.CutsCountTotalAllOfThis = CountCutsTotalAllOfThis

    Next Pack

  End Sub

  Private Shared Sub UebernehmenSubProject(ByVal Factory As rso.IFactory, ByVal Project As rso.IProject,
                                           ByVal SubPr As rso.ISubProject)

    If Project.Result Is Nothing Then Project.Result = Factory.CreateOptiObject(Of rso.IResult)

    ' Packages are ordered by ascending Gain only within each sub-project and appended after the
    ' packages of earlier sub-projects.
    Dim LPacks As New List(Of rso.IPackage)

    For Each Pack As rso.IPackage In SubPr.Result.Packages
      LPacks.AddItem(Pack)
    Next Pack

    ' die Packages nach Gain sortieren

    Project.Result.Packages.AddItemRange(LPacks.OrderBy(Function(x) x.GainInfo.Gain))

  End Sub

End Class
