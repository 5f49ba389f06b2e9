' Aggregates sub-project results into the project and checks source data for duplicates. Project
' gains are averages weighted by package count, summaries and statistics are appended from every
' sub-project, and the dimension flag accumulates over sub-project materials. Duplicate ids or
' keys are reported through CalcException.DoEx, with the values joined by commas.
Imports IOptiObjects
Imports rso = IOptiObjects
Friend Class FktProject

  Friend Shared Sub CreateSummariesAndGainsProjekt(ByVal Factory As rso.IFactory, ByVal Project As rso.IProject)

    Dim Count As Integer

    Dim PGainInfo As rso.IGainInfo = Project.Result.GainInfos.GainInfo

    For Each SubPr As rso.ISubProject In Project.Result.SubProjects

      For Each Pack As rso.IPackage In SubPr.Result.Packages

        Count += Pack.Count

        ' Gains are weighted by Pack.Count and divided by the total count below: gains 0.8 x 3 and
        ' 0.6 x 1 give (2.4 + 0.6) / 4 = 0.75.
        PGainInfo.Gain += Pack.GainInfo.Gain * Pack.Count
        PGainInfo.GainWithRests += Pack.GainInfo.GainWithRests * Pack.Count

        PGainInfo.GainWithRestsAndSawWaste += Pack.GainInfo.GainWithRestsAndSawWaste * Pack.Count

      Next Pack

      Project.Result.Summaries.AddSummaries(SubPr.Result.Summaries)

    Next SubPr

    ' With no packages the sums are left as they are, and no division by zero occurs.
    If Count > 0 Then
      PGainInfo.Gain /= Count
      PGainInfo.GainWithRests /= Count
      PGainInfo.GainWithRestsAndSawWaste /= Count
    End If

    ' Per-dimension gains come from the summaries merged in the loop above, so this step must
    ' follow it.
    Project.Result.GainInfos.GainInfoDim1 = Project.Result.Summaries.GetGainInfo(Factory, rso.DimensionEnum.One)
    Project.Result.GainInfos.GainInfoDim2 = Project.Result.Summaries.GetGainInfo(Factory, rso.DimensionEnum.Two)

  End Sub

  Friend Shared Sub CreateStatistics(ByVal Project As rso.IProject)

    For Each SubProject As rso.ISubProject In Project.Result.SubProjects

      Project.Result.Statistics.AddStatistics(SubProject.Result.Statistics)

    Next SubProject

  End Sub

  Friend Shared Sub SetDimensionMulti(ByVal Project As rso.IProject)

    For Each SubProject As rso.ISubProject In Project.Result.SubProjects

      Dim Mat As rso.IMaterial = Project.Source.Materials.ItemByKey(SubProject.Source.MaterialKey)

      CheckDimensionMulti(Project.Result.DimensionMulti, Mat.Dimension)

    Next SubProject

  End Sub


  ''' <summary>
  ''' ByRef lets repeated calls fold dimensions into one flag. None becomes One or Two, and a
  ''' different dimension then gives OneTwoMixed. The same dimension again, or an already mixed
  ''' flag, stays unchanged. A property passed here is written back after the call.
  ''' </summary>
  Public Shared Sub CheckDimensionMulti(ByRef ValueToSet As rso.DimensionMultiEnum,
                                        ByVal ValueToCheck As rso.DimensionEnum)

    Select Case ValueToCheck
      Case rso.DimensionEnum.One

        If ValueToSet = rso.DimensionMultiEnum.None Then
          ValueToSet = rso.DimensionMultiEnum.One
        ElseIf ValueToSet = rso.DimensionMultiEnum.Two Then
          ValueToSet = rso.DimensionMultiEnum.OneTwoMixed
        End If

      Case rso.DimensionEnum.Two

        If ValueToSet = rso.DimensionMultiEnum.None Then
          ValueToSet = rso.DimensionMultiEnum.Two
        ElseIf ValueToSet = rso.DimensionMultiEnum.One Then
          ValueToSet = rso.DimensionMultiEnum.OneTwoMixed
        End If

    End Select

  End Sub

  Public Shared Sub CheckIdsAndKeysForSource(ByVal Source As rso.ISource)

    ' Blancs, cuts and the holes of each blanc are checked as separate sets, so a hole id only has
    ' to be unique within its blanc.
    CheckIds(Source.Blancs)

    For Each Blanc As rso.ISourceBlanc In Source.Blancs

      CheckIds(Blanc.Holes)


    Next Blanc

    CheckIds(Source.Cuts)

    CheckKeys(Source.Materials)

  End Sub

  Private Shared Sub CheckIds(ByVal IDs As IEnumerable(Of rso.IId))

    ' An empty set passes at once; otherwise items are grouped by Id, and every Id that occurs
    ' more than once is collected.
    If IDs.Count = 0 Then Exit Sub

    'mehrfach vergebene Ids 
    Dim MehrfacheIds As List(Of IGrouping(Of Integer, rso.IId)) = IDs.GroupBy(Function(x) x.Id).
      Where(Function(g) g.Count > 1).ToList()

    If MehrfacheIds.Count > 0 Then

      Dim Err As String = ""

      For Each grp As IGrouping(Of Integer, rso.IId) In MehrfacheIds

        ExtensionsString.ThRef(Err, grp.Key.ToString, ", ")

      Next

      CalcException.DoEx(String.Format("mehrfach vergebene Ids ({0})", Err), Nothing)

    End If

  End Sub

  Private Shared Sub CheckKeys(ByVal Keys As IEnumerable(Of rso.IKey))

    ' Same check as CheckIds, but comparing the string Key.
    If Keys.Count = 0 Then Exit Sub

    'mehrfach vergebene Keys 
    Dim MehrfacheKeys As List(Of IGrouping(Of String, rso.IKey)) = Keys.GroupBy(Function(x) x.Key).
      Where(Function(g) g.Count > 1).ToList()

    If MehrfacheKeys.Count > 0 Then

      Dim Err As String = ""

      For Each grp As IGrouping(Of String, rso.IKey) In MehrfacheKeys

        ExtensionsString.ThRef(Err, grp.Key.ToString, ", ")

      Next

      CalcException.DoEx(String.Format("mehrfach vergebene Keys ({0})", Err), Nothing)

    End If

  End Sub

End Class
