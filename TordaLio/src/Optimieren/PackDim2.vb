' Packs rectangular demand pieces onto stock sheets with a native two-dimensional calculator,
' which is chosen by process bitness. StartIntern first expands the source sheets and pieces into
' one entry per unit. It loads them as scaled integer sizes, sets the cutting parameters and
' starts the run for the selected cut mode. Erzeuge_Result later reads back every used sheet with
' its placed pieces, waste rectangles and cuts, scales them back to source units and stores them
' as the sub-project result. Progress callbacks stop the calculator once the run is canceled.
Imports System.Runtime.InteropServices
Imports TordaLio.CalcDx
Imports IOptiObjects

Namespace Optimieren


Friend Class PackDim2
   Inherits PackBase

   ''' <summary>
   ''' Holds the same object as the base Calculator, typed through its two-dimensional interface so
   ''' the dim-2 setters, starters and result getters can be called; it is assigned only in the
   ''' constructor.
   ''' </summary>
   Private CalcDxDim2 As ICalcDxDim2

   Friend Sub New()
      MyBase.New()
      ' 64-bit and 32-bit processes get different calculator classes, but both branches wire the
      ' same finish and progress handlers and store the object in both fields.
      If System.Environment.Is64BitProcess Then
         Dim calc As New CalcDx64BitDim2
         AddHandler calc.OnFinish, AddressOf Calculator_OnFinish
         AddHandler calc.OnProgress, AddressOf Calculator_OnProgress
         Calculator = calc
         CalcDxDim2 = calc
      Else
         Dim calc As New CalcDx32BitDim2
         AddHandler calc.OnFinish, AddressOf Calculator_OnFinish
         AddHandler calc.OnProgress, AddressOf Calculator_OnProgress
         Calculator = calc
         CalcDxDim2 = calc
      End If
   End Sub

   Public Overrides Sub StartIntern()
      ' Clears a cancel left over from an earlier run, which would otherwise make
      ' Calculator_OnProgress stop this run at its first progress report.
      mIsCanceled = False
      ' Pieces and holes must be loaded before any Start method is called.
      Set_Ausgangsdaten_RO_ZU()
      With CalcDxDim2
         .Identification = 123454321
         ' The calculator takes integers, so every length is multiplied by Fak and rounded with
         ' CInt, which rounds halves to even; if Fak were 10, a cut width of 3.25 would become 32.
         .BladeWidth = CInt(Source.CutWidth * Fak)
         .OptimizationLevel = Source.Parameter.OptimizationLevel
         .WasteType() = CInt(Source.Parameter.Dim2.WastePosition)
         .MinimalLengthBreakage = CInt(Source.Parameter.Dim2.MinimalItemLengthOnBorderHeight * Fak)
         .MinimalWidthBreakage = CInt(Source.Parameter.Dim2.MinimalItemLengthOnBorderWidth * Fak)
         .CutAllStripsFirst() = CInt(Source.Parameter.Dim2.SnipComingOffMode)
         ' Boolean options are passed to the calculator as 1 or 0.
         .SinglePieceStrips() = CInt(IIf(Source.Parameter.Dim2.SinglePieceStrips, 1, 0))
         .NumberOfStages() = Source.Parameter.Dim2.NumberOfStages
         .OnlyPiecesOfTheSameHeightInAStrip() = CInt(IIf(Source.Parameter.Dim2.OnlyPiecesOfTheSameHeightInAStrip, 1, 0))
         .HeightTolerance() = CInt((Source.Parameter.Dim2.OnlyPiecesOfTheSameHeightInAStrip_Tolerance) * Fak)
         ' Seeding from the current millisecond varies results between runs, while the fixed seed
         ' in the other branch makes repeated runs reproducible.
         If Source.Parameter.RandomStart Then
            Dim rnd As New Random(System.DateTime.Now.Millisecond)
            .RandomSeed = rnd.Next(0, Int32.MaxValue)
         Else
            .RandomSeed = 5
         End If
         ' The debug file is written only after all inputs and parameters are set, so it holds the
         ' complete problem; any failure is rethrown with the file name and the original message.
         If Source.Parameter.DebugCreateFile Then
            Try
               FktAllg.CheckCreateDir(System.IO.Path.GetDirectoryName(Source.Parameter.DebugFilename))
               .SaveToFile(Source.Parameter.DebugFilename, 1, 1, 1)
            Catch ex As Exception
               Dim s As String = String.Format("Kann Datei '{0}' nicht erzeugen!{1}{2}", Source.Parameter.DebugFilename, vbCrLf.Xn(3), ex.Message)
               Throw (New Exception(s))
            End Try
         End If
         ' Only these four modes start a calculation; any other CutMode value returns without
         ' starting the calculator. For multi-stage cutting, 0 selects length direction first and
         ' 1 selects width direction first.
         Select Case Source.Parameter.Dim2.CutMode
            Case CutModeEnum.FreeGuillotine
               .StartGuillotine()
  
            Case CutModeEnum.MultiStage_LengthDirection_First
               .FirstDirectionMultiStages = 0
               .StartMultiStages()
  
            Case CutModeEnum.MultiStage_WidthDirection_First
               .FirstDirectionMultiStages = 1
               .StartMultiStages()
            Case CutModeEnum.Nested
               .StartNested()
         End Select
      End With
   End Sub

   ''' <summary>
   ''' Expands each source entry by its Count into one list element per physical unit. A sheet with
   ''' Count 3 therefore fills three consecutive repository indices that all refer to the same
   ''' object, and Count 0 adds nothing. A width or height that is not positive is reported through
   ''' CalcException.DoEx.
   ''' </summary>
   Private Sub Set_Ausgangsdaten_RO_ZU()

      Dim schnWidth As Integer = CInt(Source.CutWidth * Fak)
      If schnWidth = 0 Then schnWidth = 1
      Blancs_Einzeln = New List(Of ISourceBlanc)()

      ' einzelteile Blancs
      For Each blanc In Source.Blancs
         If blanc.Width <= 0 Then CalcException.DoEx(String.Format("Width must be > 0 on Blanc Id={0}", blanc.Id), Nothing)
         If blanc.Height <= 0 Then CalcException.DoEx(String.Format("Height must be > 0 on Blanc Id={0}", blanc.Id), Nothing)
         For i As Integer = 0 To blanc.Count - 1
            Blancs_Einzeln.Add(blanc)
         Next
      Next
      Cuts_Einzeln = New List(Of ISourceCut)()

      ' einzelteile Cuts
      For Each cut In Source.Cuts
         If cut.Width <= 0 Then CalcException.DoEx(String.Format("Width must be > 0 on Cut Id={0}", cut.Id), Nothing)
         If cut.Height <= 0 Then CalcException.DoEx(String.Format("Height must be > 0 on Cut Id={0}", cut.Id), Nothing)
         For i As Integer = 0 To cut.Count - 1
            Cuts_Einzeln.Add(cut)
         Next
      Next

      With CalcDxDim2
         ' The piece count is set before the pieces themselves, and index i follows the order of
         ' Blancs_Einzeln.
         .NumberOfRepositoryPieces() = Blancs_Einzeln.Count
         For i As Integer = 0 To Blancs_Einzeln.Count - 1
            Dim Blanc As ISourceBlanc = Blancs_Einzeln(i)
            Dim numHoles As Integer = 0
            ' A sheet whose Holes is Nothing is loaded with zero holes.
            If Blanc.Holes IsNot Nothing Then numHoles = Blanc.Holes.Count
            Dim IdBlanc As Integer = Blanc.Id
            ' Height is passed before width. The hole count is given here so that holes 0 to
            ' numHoles-1 can be filled in right after.
            .SetRepositoryPiece(i, CInt(Blanc.CalculationHeight * Fak), CInt(Blanc.CalculationWidth * Fak), 0, 0, 0, 0, IdBlanc, Blanc.Priority, numHoles)
            For ih As Integer = 0 To numHoles - 1
               Dim Hole As IHole = Blanc.Holes(ih)
               ' not switch
               Dim x1 As Integer = CInt(Hole.Left * Fak)
               Dim y1 As Integer = CInt(Hole.Top * Fak)
               Dim x2 As Integer = CInt(Hole.Right * Fak)
               Dim y2 As Integer = CInt(Hole.Bottom * Fak)
               ' switch
               FktAllg.Tauschen(x1, y1)
               FktAllg.Tauschen(x2, y2)
               .SetRepositoryHole(i, ih, x1, y1, x2, y2, Hole.Id)
            Next
         Next
         .NumberOfDemandPieces() = Cuts_Einzeln.Count
         For i As Integer = 0 To Cuts_Einzeln.Count - 1
            Dim Cut As ISourceCut = Cuts_Einzeln(i)
            Dim IdCut As Integer = Cut.Id
            ' Rotation permission is passed as 1 or 0.
            Dim bRot As Integer = CInt(IIf(Cut.CanRotate, 1, 0))
            .SetDemandPiece(i, CInt(Cut.CalculationHeight * Fak), CInt(Cut.CalculationWidth * Fak), bRot, IdCut, Cut.Priority)
         Next
      End With
   End Sub

   ''' <summary>
   ''' Walks every used sheet i and builds one package with Count 1 for each, so a sheet type used
   ''' twice gives two packages. It then fills each package with its placed pieces, waste rectangles
   ''' and cuts, all mapped through Transponieren and divided by Fak.
   ''' </summary>
   Protected Overrides Sub Erzeuge_Result()
      Dim subResult As ISubResult = Factory.CreateOptiObject(Of ISubResult)()
      subResult.Statistics.Iterations = Me.Iteration
      With CalcDxDim2
         For i As Integer = 0 To .TotalNumberOfUtilizedRepositoryPieces - 1
            Dim repositoryIndex As Integer = -1, blancId As Integer = -1
            Dim area As Double
            .SurfaceCovered(i, area, repositoryIndex, blancId)
            ' The external id from SurfaceCovered is the Blanc id.
            Dim sourceBlanc = Source.Blancs.ItemById(blancId)
            ' The sheet's unrotated height in integer units is passed to Transponieren for every
            ' rectangle on this sheet, so pieces, waste and cuts are all mapped against the same
            ' sheet geometry.
            Dim tafel_not_rotated_Height As Integer = CInt(sourceBlanc.CalculationHeight * Fak)
            Dim pack As IPackage = Factory.CreateOptiObject(Of IPackage)()
            pack.SourceBlancId = blancId
            pack.Count = 1
            subResult.Packages.AddItem(pack)
            Dim numUtilizedDemandPieces As Integer = -1
            Dim sourceCutId As Integer = -1
            Dim demandIndex As Integer = -1
            Dim piecesRepositoryIndex As Integer = -1
            Dim piecesBlancId As Integer = -1
            .NumberOfUtilizedDemandPieces(i, numUtilizedDemandPieces, piecesRepositoryIndex, piecesBlancId)
            For k As Integer = 0 To numUtilizedDemandPieces - 1
               Dim tLeft As Integer = -2, tTop As Integer = -2, tRight As Integer = -2, tBottom As Integer = -2, rotated As Integer = -2
               Dim pieceRepositoryIndex As Integer = 0, pieceBlancId As Integer = 0
               .GetUtilizedDemandPiece(i, k, tLeft, tTop, tRight, tBottom, rotated, pieceRepositoryIndex, _
                  demandIndex, pieceBlancId, sourceCutId)
               Dim resultCut As IResultCut = Factory.CreateOptiObject(Of IResultCut)()
               resultCut.SourceCutId = sourceCutId
               Dim resultPos As IResultPosition = Factory.CreateOptiObject(Of IResultPosition)()
               Me.Transponieren(tafel_not_rotated_Height, tLeft, tTop, tRight, tBottom)
               ' Dividing the integer coordinates by Fak returns them to source units as
               ' fractional values. A nonzero rotated flag marks the piece as turned.
               resultPos.Init_LTRB(tLeft / Fak, tTop / Fak, tRight / Fak, tBottom / Fak, rotated <> 0)
               resultCut.Positions.AddItem(resultPos)
               pack.Cuts.AddItem(resultCut)
            Next
            Dim numWastePieces As Integer
            Dim wasteInfo1 As Integer = 0, wasteInfo2 As Integer = 0
            .NumberOfWastePieces(i, numWastePieces, wasteInfo1, wasteInfo2)
            For k As Integer = 0 To numWastePieces - 1
               Dim tLeft As Integer = -2, tTop As Integer = -2, tRight As Integer = -2, tBottom As Integer = -2
               Dim pieceInfo1 As Integer = 0, pieceInfo2 As Integer = 0
               .GetWastePiece(i, k, tLeft, tTop, tRight, tBottom, pieceInfo1, pieceInfo2)
               Dim rest As IRest = Factory.CreateOptiObject(Of IRest)()
               Me.Transponieren(tafel_not_rotated_Height, tLeft, tTop, tRight, tBottom)
               ' Waste rectangles go into RestsAll with the same mapping and scaling as the placed
               ' pieces.
               rest.Init_LTRB(tLeft / Fak, tTop / Fak, tRight / Fak, tBottom / Fak)
               pack.RestsAll.AddItem(rest)
            Next
            Dim numCuts As Integer
            ' These start from the sheet's repository index and Blanc id, passed by reference to GetCut.
            Dim cuttingRepositoryIndex As Integer = repositoryIndex
            Dim cuttingBlancId As Integer = blancId
            .NumberOfCuttings(i, numCuts, cuttingRepositoryIndex, cuttingBlancId)
            For k As Integer = 0 To numCuts - 1
               Dim tLeft As Integer, tTop As Integer, tRight As Integer, tBottom As Integer
               Dim thickness As Integer
               .GetCut(i, k, tLeft, tTop, tRight, tBottom, thickness, cuttingRepositoryIndex, cuttingBlancId)
               Me.Transponieren(tafel_not_rotated_Height, tLeft, tTop, tRight, tBottom)
               Dim guil As IGuillotineSnip = Factory.CreateOptiObject(Of IGuillotineSnip)()
               guil.Init_LTRB(Nothing, tLeft / Fak, tTop / Fak, tRight / Fak, tBottom / Fak, -1, -1)
               ' Cut thickness is scaled back by Fak like the coordinates.
               guil.Thickness = thickness / Fak
               pack.GuillotineSnips.AddItem(guil)
            Next
         Next
      End With
      ' The result is published only after every sheet has been read, so no partial result is
      ' exposed.
      SubProject.Result = subResult
   End Sub

   Protected Overrides Sub Calculator_OnProgress()
      MyBase.Calculator_OnProgress()
      ' Cancellation is checked on each progress report after the base handling, and the native
      ' run is ended through Stop.
      If IsCanceled Then CalcDxDim2.Stop()
   End Sub

End Class
End Namespace
