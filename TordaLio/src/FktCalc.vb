' Finishes one sub-project after optimisation. Packages are renumbered and given the source
' dimension, then cuts and packages are merged. Each package's rests are split into usable rests
' and waste, and snips are built unless cutting is consecutive only. Summaries, gains, used and
' unused items and cutting approaches follow. Rests are judged by 2D side and area minimums, or
' otherwise by the 1D minimal height.
Imports IOptiObjects
Imports RsIBase
Imports RsMainCalcBase
Imports TordaLio.Tools
Imports rso = IOptiObjects
Imports rsoe = IOptiObjects.ExtensionsIId

Friend Class FktCalc

  Public Shared Sub DoAfterDxOpti(ByVal Factory As rso.IFactory, ByVal SubProject As rso.ISubProject)

    Call SubProject.Result.Packages.RenumberIds(Co.StartIndexIds)

    For Each Pack As rso.IPackage In SubProject.Result.Packages
      Pack.Dimension = SubProject.Source.Dimension
    Next Pack

    ' Merging runs before rests are classified, so CreateRests works on the merged package list.
    Call FktZusammenfassen.Cuts_Zusammenfassen(SubProject.Result.Packages)
    Call FktZusammenfassen.Packages_Zusammenfassen(SubProject.Result.Packages)


    Call CreateRests(SubProject)
    Call CreateSnips(Factory, SubProject)

    Call FktSubProject.CreateSummariesAndGainsForPackagesAndSubProject(Factory, SubProject)

    Call FktResult.Create_Used_Items(Factory, SubProject.Result)
    Call FktResult.Create_UnUsed_Items(Factory, SubProject.Source, SubProject.Result)

    Call FktResult.Create_CuttingApproaches(Factory, SubProject)

  End Sub

  ''' <summary>
  ''' A rest passes if Width meets the first-side minimum and Height the second. If Width is too
  ''' short for the first side, the turned orientation is tried: Width must meet the second and
  ''' Height the first. With first 500 and second 300, 400 x 600 fails the first test, then passes
  ''' because 400 &gt;= 300 and 600 &gt;= 500.
  ''' </summary>
  Private Shared Function IsOkDim2SideLengths(ByVal ParDim2 As rso.IParameterDim2, ByVal Pos As rso.IPosition) As Boolean

    ' die groesste Seite muss >= CutsMinimalLengthToBeRestFirstSide (junge Länge) sein und
    ' die kleinere Seite muss >= CutsMinimalLengthToBeRestSecondSide (junge Breite) sein

    Dim MinL2 As Double = ParDim2.CutsMinimalLengthToBeRestSecondSide
    ' A negative second-side minimum is replaced by the first-side one, so both sides must then
    ' reach that value.
    If MinL2 < 0 Then MinL2 = ParDim2.CutsMinimalLengthToBeRestFirstSide

    If Pos.Width >= ParDim2.CutsMinimalLengthToBeRestFirstSide Then
      If Pos.Height >= MinL2 Then Return True
    Else
      If Pos.Width >= MinL2 Then
        If Pos.Height >= ParDim2.CutsMinimalLengthToBeRestFirstSide Then Return True
      End If
    End If

    Return False

  End Function

  Private Shared Function IsOkDim2Area(ByVal ParDim2 As rso.IParameterDim2, ByVal Pos As rso.IPosition) As Boolean

    ' Fläche >= CutsMinimalAreaToBeRest (junge Fläche)

    Return Pos.Area >= ParDim2.CutsMinimalAreaToBeRest

  End Function

  Private Shared Sub CreateRests(ByVal Project As rso.ISubProject)

    Dim Source As rso.ISubSource = Project.Source
    Dim IsDim2 As Boolean = Project.Source.Dimension = rso.DimensionEnum.Two

    For Each Pack As rso.IPackage In Project.Result.Packages

      ' Both target lists are emptied first, so a repeated call does not add the same rest twice;
      ' RestsAll itself is left as it is.
      Pack.RestsAccordingToParameters.ClearItems
      Pack.Wastes.ClearItems

      For Each Rest As rso.IRest In Pack.RestsAll

        Dim IsOk As Boolean = False

        If IsDim2 Then

          Dim ParDim2 As rso.IParameterDim2 = Source.Parameter.Dim2

          If IsOkDim2SideLengths(ParDim2, Rest) AndAlso
             IsOkDim2Area(ParDim2, Rest) Then IsOk = True

        Else

          Dim ParDim1 As rso.IParameterDim1 = Source.Parameter.Dim1

          If Rest.Height >= ParDim1.CutsMinimalHeightToBeRest Then IsOk = True

        End If

        ' Every rest gets IsWaste set, but IsAccordingToParameters is only ever set to True here
        ' and never cleared.
        Rest.IsWaste = Not IsOk

        If IsOk Then
          Rest.IsAccordingToParameters = True
          Pack.RestsAccordingToParameters.AddItem(Rest)
        Else
          Pack.Wastes.AddItem(Rest)
        End If

      Next Rest

      ' False sorts before True, so usable rests come first in RestsAll and waste follows.
      Pack.RestsAll.SortItems(Function(x, y) x.IsWaste.CompareTo(y.IsWaste))

    Next Pack

  End Sub

  Private Shared Sub CreateSnips(ByVal Factory As rso.IFactory, ByVal Project As rso.ISubProject)

    Dim Param As rso.IParameterDim2 = Project.Source.Parameter.Dim2

    ' The 2D cut mode is read whatever the source dimension is; consecutive-only cutting produces
    ' no snips.
    If Param.CutMode = rso.CutModeEnum.ConsecutivelyOnly Then Exit Sub

    Dim CTCreateSnips As New CreateSnipsTool(Factory)

    Call CTCreateSnips.Create_Snips_For_Project(Project)

  End Sub

End Class
