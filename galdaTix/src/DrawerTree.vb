' Builds a WinForms TreeView that shows an optimisation project or sub-project: its source blanks
' and cuts, its result packages with summaries, gains, calculation time, rests and guillotine
' snips, the used and unused lists, and, for a full project, one subtree per sub-project. DO_Draw
' stores the view, project and drawing arguments in fields, clears the view and calls Draw1. Draw1
' fills the tree and recurses once for each sub-project. Every helper reads Args for texts and
' number formats and adds nodes through AddNode, so DO_Draw must run before any of them.
Imports System.Windows.Forms
Imports DorraLor.Extensions
Imports RensaBex
Imports RensaBex.Base
Imports RensaBex.OptiObjects
Imports galdaTix.Helps
Imports galdaTix.Intern
Imports IOptiObjects
Imports galdaTix.TREE

''' <summary>
''' Keeps no state of its own between draws; each DO_Draw call replaces all three fields and
''' rebuilds the tree from scratch.
''' </summary>
Public Class DrawerTree
    ''' <summary>
    ''' Supplies the image list, the display texts and the length and gain formats; it is read by
    ''' almost every helper.
    ''' </summary>
    Private Args As TREE.DrawInfos_Tree
    Private Project As Project
    ''' <summary>
    ''' AddNode puts parentless nodes into this view's root collection.
    ''' </summary>
    Private tv_OptiResult As TreeView

    ''' <summary>
    ''' Fields are assigned first because Draw1 and the helpers read them rather than taking them as
    ''' parameters.
    ''' </summary>
    Public Sub DO_Draw(TreeView As TreeView, Project As Project, Args As DrawInfos_Tree)
        Me.Args = Args
        tv_OptiResult = TreeView
        Me.Project = Project

        ' BeginUpdate/EndUpdate stops the control from repainting while many nodes are added; the
        ' Finally block ends the update even when Draw1 throws, and the exception is rethrown
        ' unchanged.
        tv_OptiResult.BeginUpdate()

        Try
            tv_OptiResult.ImageList = Args.ImageList
            tv_OptiResult.Nodes.Clear()

            ' Only the nodes that Draw1 returns (the top node and its result node) are expanded;
            ' every other node stays collapsed.
            Dim nodes As CTreeNodes = Draw1(tv_OptiResult.Nodes, Project)
            For Each N As TreeNode In nodes
                N.Expand()
            Next

        Catch ex As Exception
            Throw
        Finally
            tv_OptiResult.EndUpdate()
        End Try

    End Sub
    ''' <summary>
    ''' Adds one top node for ProjectBase with its subtrees and returns the nodes to expand: the top
    ''' node and the result node, or an empty list when there is no input or no result.
    ''' </summary>
    Private Function Draw1(Nodes As TreeNodeCollection, ProjectBase As ProjectBase) As CTreeNodes
        Dim CTreeNodes As New CTreeNodes

        Dim T As TREE.CTexts = Me.Args.Texts
        Dim IsOK As Boolean = False

        ' A missing project gives a single "dummi" placeholder node with the no-result text and an
        ' empty list, so DO_Draw expands nothing.
        If ProjectBase IsNot Nothing Then IsOK = True

        If Not IsOK Then
            Nodes.Add("dummi", T.NoResult, "Empty", "Empty")
            Return CTreeNodes
        End If

        ' Only one of these casts is expected to succeed; the sub-project flag chooses which
        ' branch fills Result, Source and GainInfo.
        Dim Project As Project = TryCast(ProjectBase, Project)
        Dim SubProject As SubProject = TryCast(ProjectBase, SubProject)
        Dim IsOptiImTeilProjekt As Boolean = SubProject IsNot Nothing
        Dim Result As ResultBase = Nothing
        Dim Source As SourceBase = Nothing
        Dim DimUsed As DimensionMultiEnum = Nothing
        Dim Tx As String = ""
        Dim ImageKey As String = ""
        Dim IsDim1 As Boolean = False

        Dim SourceItem As SubSource = Nothing
        Dim ResultItem As SubResult = Nothing
        Dim GainInfo As GainInfo = Nothing

        Dim ProjectResult As Result = Nothing
        Dim ProjectSource As Source = Nothing

        ' A sub-project always counts as a single dimension, one or two, taken from its source. A
        ' full project takes DimensionMulti from its result and leaves DimUsed and GainInfo unset
        ' when there is no result.
        If IsOptiImTeilProjekt Then
            SourceItem = SubProject.Source
            IsDim1 = SourceItem.Dimension = DimensionEnum.One

            ResultItem = SubProject.Result
            Result = SubProject.Result

            Source = SubProject.Source
            If ResultItem IsNot Nothing Then GainInfo = ResultItem.GainInfo
            DimUsed = If(IsDim1, DimensionMultiEnum.One, DimensionMultiEnum.Two)
        Else
            ProjectResult = Project.Result
            ProjectSource = Project.Source

            Result = Project.Result
            Source = Project.Source
            If ProjectResult IsNot Nothing Then
                GainInfo = Project.Result.GainInfos.GainInfo
                DimUsed = ProjectResult.DimensionMulti
            End If
        End If

        ' The top node text differs by kind. A sub-project shows material, dimension, cut width,
        ' priority and plain gain. A project shows the rod/sheet label and gain with rests, or " -
        ' " when there is no result.
        If IsOptiImTeilProjekt Then
            ImageKey = "Opti_Dim" & AddDim(IsDim1)
            Tx = String.Format("Mat/Pri/Gain: {0} (Dim {1} / {2}) / {3} / ", SourceItem.MaterialKey, CInt(SourceItem.Dimension), GetTextZahl(SourceItem.CutWidth), SourceItem.PriorityFIX)
            If ResultItem Is Nothing Then
                Tx += " - "
            Else
                Tx += $"{GetTextGain(GainInfo.Gain)}%"
            End If
        Else
            ' Example: a project whose result has DimensionMulti OneAnd2 gets the image key
            ' "Opti_Dim1and2" and the text "<Rods>/<Sheets>".
            ImageKey = "Opti_Dim" & AddDimUsed(DimUsed)
            Select Case DimUsed
                Case DimensionMultiEnum.One
                    Tx = T.Rods
                Case DimensionMultiEnum.Two
                    Tx = T.Sheets
                Case DimensionMultiEnum.OneAnd2
                    Tx = T.Rods & "/" & T.Sheets
            End Select

            Tx.ThRef(T.Optimization, " - ")

            If ProjectResult Is Nothing Then
                Tx += " - "
            Else
                Tx += $" ({T.Gain}={GetTextGain(GainInfo.GainWithRests)}%)"
            End If
        End If

        Dim N As TreeNode = Nodes.Add(KeyGuid(), Tx, ImageKey, ImageKey)

        ' The source subtree is built before the result is checked, so it appears even when the
        ' optimisation has no result yet.
        Dim NSource As TreeNode = AddNode(N, T.Sourcedata, "SourceData")

        Dim NBlancs As TreeNode = AddNode(NSource, T.Blancs, "Blancs_Dim" & AddDimUsed(DimUsed))

        'Source
        For i As Integer = 0 To Source.Blancs.Count - 1
            Dim Blanc As SourceBlanc = Source.Blancs(i)
            Dim IsBlancDim1 As Boolean = Blanc.CalculationDimension = TypDimensionEnum.One

            ' Shows count, name and size, e.g. "5 x Panel (2000 x 1000)" for a two-dimensional
            ' blank; one-dimensional blanks show only the length (see GetText_LxB).
            Tx = $"{Blanc.Count} x {Blanc.NameObject} ({GetText_LxB(Blanc)})"
            Dim NBlanc As TreeNode = AddNode(NBlancs, Tx, "Blanc_Dim" & AddDim(Blanc.CalculationDimension))

            ' A Holes group node is created only when the blank has holes, so blanks without holes
            ' get no empty group.
            If Blanc.Holes.Count > 0 Then
                Dim NHoles As TreeNode = AddNode(NBlanc, T.Holes, "Holes_Dim" & AddDim(IsBlancDim1))
                For j As Integer = 0 To Blanc.Holes.Count - 1
                    Dim Hole As Hole = Blanc.Holes(j)
                    Dim txH As String = Dim_LB_Pos(Hole, IsBlancDim1)
                    Dim NHole As TreeNode = AddNode(NHoles, txH, "Hole_Dim" & AddDim(IsBlancDim1))
                Next
            End If
        Next

        Dim NCuts As TreeNode = AddNode(NSource, T.Cuts, "Cuts_Dim" & AddDimUsed(DimUsed))
        For i As Integer = 0 To Source.Cuts.Count - 1
            Dim Cut As SourceCut = Source.Cuts(i)
            Dim IsCutDim1 As Boolean = Cut.CalculationDimension = TypDimensionEnum.One
            Tx = $"{Cut.Count} x {Cut.NameObject} ({GetText_LxB(Cut)})"
            Dim NCut As TreeNode = AddNode(NCuts, Tx, "Cut_Dim" & AddDim(Cut.CalculationDimension))
        Next

        'Schnittbreite
        If IsOptiImTeilProjekt Then
            Dim NSchnittbreite As TreeNode = AddNode(NSource, $"{T.CuttingWidth} {TextValue(SourceItem.CutWidth)}", "CutWidth")
        End If

        'Result
        If Result Is Nothing Then
            Return CTreeNodes
        End If

        ' Each count appears as "list count(total)": packages count and GetCountTotal, then the
        ' total of used cuts.
        Tx = $"{T.Result}: {Result.Packages.Count}({Result.Packages.GetCountTotal()}) {T.Packages} - {Result.UsedCuts.GetCountTotal()} {T.Cuts}"
        Dim NResult As TreeNode = AddNode(N, Tx, "Calculator")

        'Summary
        If IsOptiImTeilProjekt Then
            Select Case SourceItem.Dimension
                Case DimensionEnum.One
                    AddSummaryDim1(NResult, SubProject, ResultItem.GainInfo, ResultItem.Summaries, IsTotal:=False, MitAusbeute:=True)
                Case DimensionEnum.Two
                    AddSummaryDim2(NResult, SubProject, ResultItem.GainInfo, ResultItem.Summaries, IsTotal:=False, MitAusbeute:=True)
            End Select
        Else
            Dim IsDim1_used As Boolean = False
            Dim IsDim2_used As Boolean = False

            Select Case ProjectResult.DimensionMulti
                Case DimensionMultiEnum.OneAnd2
                    IsDim1_used = True
                    IsDim2_used = True
                Case DimensionMultiEnum.One
                    IsDim1_used = True
                Case DimensionMultiEnum.Two
                    IsDim2_used = True
            End Select

            If IsDim1_used Then AddSummaryDim1(NResult, Project, ProjectResult.GainInfos.GainInfoDim1, ProjectResult.Summaries, IsTotal:=False, MitAusbeute:=False)
            If IsDim2_used Then AddSummaryDim2(NResult, Project, ProjectResult.GainInfos.GainInfoDim1, ProjectResult.Summaries, IsTotal:=False, MitAusbeute:=False)
        End If

        If IsOptiImTeilProjekt Then
            Add_CalcTime(NResult, SubProject.Result)
        Else
            Add_CalcTime(NResult, Project.Result)
        End If

        If Not IsOptiImTeilProjekt Then
            Add_Ausbeute(NResult, GainInfo, Project)
        End If

        ' Each package is matched to its source blank by SourceBlancId, and that blank's dimension
        ' sets the image keys and chooses between the rod and sheet summaries for the package.
        For ip As Integer = 0 To Result.Packages.Count - 1
            Dim Package As Package = Result.Packages(ip)
            Dim Blanc As SourceBlanc = Source.Blancs.ItemById(Package.SourceBlancId)

            ' Example: the first package, count 3, gain 0.9, blank "Sheet A" gives "(1) 3x PM 1
            ' (90%) Sheet A", with the number formatted by FMT_Gain.
            Tx = "(" & ip + 1 & ") " & Package.Count & "x PM " & ip + 1 & " (" & GetTextGain(Package.GainInfo.Gain) & "%) " & Blanc.NameObject
            Dim NP As TreeNode = AddNode(NResult, Tx, "Package_Dim" & AddDim(Blanc.CalculationDimension))

            Dim IsDim1Source As Boolean = Blanc.CalculationDimension = TypDimensionEnum.One
            If IsDim1Source Then
                ' Per-package summary and total summary; the gain nodes appear only once, beside
                ' the non-total summary, and only for sub-projects.
                AddSummaryDim1(NP, ProjectBase, GainInfo, Package.Summaries, IsTotal:=False, MitAusbeute:=IsOptiImTeilProjekt)
                AddSummaryDim1(NP, ProjectBase, GainInfo, Package.SummariesTotal, IsTotal:=True, MitAusbeute:=IsOptiImTeilProjekt)
            Else
                AddSummaryDim2(NP, ProjectBase, GainInfo, Package.Summaries, IsTotal:=False, MitAusbeute:=IsOptiImTeilProjekt)
                AddSummaryDim2(NP, ProjectBase, GainInfo, Package.SummariesTotal, IsTotal:=True, MitAusbeute:=IsOptiImTeilProjekt)
            End If

            ' Shows the package's cut count and CutsCountTotal1Pg side by side in the Cuts header.
            Tx = $" ({Package.Cuts.Count}/{Package.CutsCountTotal1Pg})"
            Dim NPackageCuts As TreeNode = AddNode(NP, $"{T.Cuts}{Tx}", "Cuts_Dim" & AddDim(IsDim1Source))

            For ic As Integer = 0 To Package.Cuts.Count - 1
                Dim Cut As ResultCut = Package.Cuts(ic)
                ' Result cuts hold only an id; name and size come from the source cut with that
                ' id.
                Dim Cut1 As SourceCut = Source.Cuts.ItemById(Cut.SourceCutId)
                Tx = "(" & ic + 1 & ") " & Cut.Count & " x " & Cut1.NameObject & " (" & GetText_LxB(Cut1) & ")"
                Dim NCut As TreeNode = AddNode(NPackageCuts, Tx, "Cut_Dim" & AddDim(IsDim1Source))

                For ipos As Integer = 0 To Cut.Positions.Count - 1
                    Dim Pos As ResultPosition = Cut.Positions(ipos)
                    ' Positions are labelled with their own Id rather than their list index; a
                    ' trailing "*" marks a rotated piece.
                    Tx = "(" & Pos.Id & ") " & Dim_LB_Pos(Pos, IsDim1Source) & If(Pos.IsRotated, "*", "")
                    Dim NPos As TreeNode = AddNode(NCut, Tx, "Position_Dim" & AddDim(IsDim1Source))
                Next
            Next

            DO_Add_Reste(NP, T, Package.RestsAccordingToParameters, IsDim1Source)
            DO_Add_Schnitte(NP, T, Package.GuillotineSnips, IsDim1Source)

        Next

        Tx = $"{T.UsedBlancs} {Result.UsedBlancs.Count}({Result.UsedBlancs.GetCountTotal()})"
        ' IsDim1 is set only in the sub-project branch, so for a full project these four list
        ' nodes use the "_Dim2" image keys.
        Dim NUsedBlancs As TreeNode = AddNode(N, Tx, "Blancs_Dim" & AddDim(IsDim1))
        DO_Used_Blancs(NUsedBlancs, Source, Result.UsedBlancs)

        Tx = $"{T.NotUsedBlancs} {Result.NotUsedBlancs.Count}({Result.NotUsedBlancs.GetCountTotal()})"
        Dim NNotUsedBlancs As TreeNode = AddNode(N, Tx, "Blancs_Dim" & AddDim(IsDim1))
        DO_Used_Blancs(NNotUsedBlancs, Source, Result.NotUsedBlancs)

        Tx = $"{T.UsedCuts} {Result.UsedCuts.Count}({Result.UsedCuts.GetCountTotal()})"
        Dim NUsedCuts As TreeNode = AddNode(N, Tx, "Cuts_Dim" & AddDim(IsDim1))
        DO_Used_Cuts(NUsedCuts, Source, Result.UsedCuts)

        Tx = $"{T.NotUsedCuts} {Result.NotUsedCuts.Count}({Result.NotUsedCuts.GetCountTotal()})"
        Dim NNotUsedCuts As TreeNode = AddNode(N, Tx, "Cuts_Dim" & AddDim(IsDim1))
        DO_Used_Cuts(NNotUsedCuts, Source, Result.NotUsedCuts)


        'Teilprojekte

        If Not IsOptiImTeilProjekt Then
            If ProjectResult.SubProjects IsNot Nothing Then
                If ProjectResult.SubProjects.Count > 0 Then
                    Dim NTeilprojekt As TreeNode = AddNode(Nothing, $"{T.SubProjects} ({ProjectResult.SubProjects.Count})", "Lupe")
                    For Each SI As SubProject In Project.Result.SubProjects
                        Draw1(NTeilprojekt.Nodes, SI)
                    Next
                End If
            End If
        End If

        ' Both N and NResult are returned so DO_Draw can expand the top node and its result child.
        CTreeNodes.AddRange({N, NResult})
        Return CTreeNodes
    End Function


    ''' <summary>
    ''' Lists the rests in a group whose header shows their count; each rest is labelled "i/count:"
    ''' followed by its coordinates from Dim_LB_Pos.
    ''' </summary>
    Private Sub DO_Add_Reste(InNode As TreeNode, T As TREE.CTexts, Reste As RestLst, IsDim1 As Boolean)
        Dim NReste As TreeNode = AddNode(InNode, T.Reste & " (" & Reste.Count & ")", "RestLst")

        For i As Integer = 0 To Reste.Count - 1
            Dim Rest As Rest = Reste(i)
            Dim Tx As String = $"{i + 1}/{Reste.Count}: {Dim_LB_Pos(Rest, IsDim1)}"
            Dim N As TreeNode = AddNode(NReste, Tx, "Rest")
        Next

    End Sub

    ''' <summary>
    ''' Lists the guillotine snips. A horizontal snip is located by its Top and marked "h", a
    ''' vertical one by its Left and marked "v". Length and orientation are shown only for
    ''' two-dimensional packages.
    ''' </summary>
    Private Sub DO_Add_Schnitte(InNode As TreeNode, T As TREE.CTexts, Snips As GuillotineSnipLst, IsDim1 As Boolean)
        Dim NSnips As TreeNode = AddNode(InNode, T.Snips & " (" & Snips.Count & ")", "Snips")

        For i As Integer = 0 To Snips.Count - 1
            Dim Snip As GuillotineSnip = Snips(i)
            Dim Pos As Double
            Dim rl As String
            If Snip.IsHorizontal Then
                Pos = Snip.Top
                rl = "h"
            Else
                Pos = Snip.Left
                rl = "v"
            End If

            Dim Tx As String = $"{i + 1}/{Snips.Count}:  Pos={GetTextZahl(Pos)}"
            If Not IsDim1 Then Tx += ", L=" & Snip.Length & " (" & rl & ")"
            Dim N As TreeNode = AddNode(NSnips, Tx, "Snip")
        Next

    End Sub

    ''' <summary>
    ''' Resolves each used-blank entry against the source blanks by SourceItemId for its name and
    ''' dimension; the same method serves used and unused blanks.
    ''' </summary>
    Private Sub DO_Used_Blancs(N As TreeNode, SourceBase As SourceBase, Lst As UsedBlancLst)
        For i As Integer = 0 To Lst.Count - 1
            Dim Blanc As UsedBlanc = Lst(i)
            Dim Blanc1 As SourceBlanc = SourceBase.Blancs.ItemById(Blanc.SourceItemId)
            Dim Tx As String = $"({i + 1}) {Blanc.Count} x {Blanc1.NameObject}"
            Dim N2 As TreeNode = AddNode(N, Tx, "Blanc_Dim" & AddDim(Blanc1.CalculationDimension))
        Next
    End Sub

    ''' <summary>
    ''' Same as DO_Used_Blancs, but for cuts.
    ''' </summary>
    Private Sub DO_Used_Cuts(N As TreeNode, SourceBase As SourceBase, Lst As UsedCutLst)
        For i As Integer = 0 To Lst.Count - 1
            Dim Cut As UsedCut = Lst(i)
            Dim Cut1 As SourceCut = SourceBase.Cuts.ItemById(Cut.SourceItemId)
            Dim Tx As String = $"({i + 1}) {Cut.Count} x {Cut1.NameObject}"
            Dim N2 As TreeNode = AddNode(N, Tx, "Cut_Dim" & AddDim(Cut1.CalculationDimension))
        Next
    End Sub

    ''' <summary>
    ''' Adds the rod summary node with its five length sums under N. The gain nodes come first, and
    ''' only when gains are requested for a non-total summary, so a package's total summary never
    ''' repeats them.
    ''' </summary>
    Private Sub AddSummaryDim1(N As TreeNode, ProjectBase As ProjectBase, GainInfo As GainInfo, Values As Summaries, IsTotal As Boolean, MitAusbeute As Boolean)
        If MitAusbeute And Not IsTotal Then Add_Ausbeute(N, GainInfo, ProjectBase)

        ' The rod-optimisation suffix appears only when gains are not shown. Example: IsTotal True
        ' and MitAusbeute False give "<Summation>-Totals  (Stangenoptimierungen) in m".
        Dim Suffix As String = If(MitAusbeute, "", " (Stangenoptimierungen)")
        Dim t As Object = IIf(IsTotal, "-Totals", "")
        Dim Tx As String = $"{Args.Texts.Summation}{t} {Suffix} in m"
        Dim Ns As TreeNode = AddNode(N, Tx, "Summation")

        With Values
            AddNode(Ns, Args.Texts.BlancsHeight & ": " & .SumDim1HeightBlancs.MM_to_M, "Empty")
            AddNode(Ns, Args.Texts.PackedHeight & ": " & .SumDim1HeightPacked.MM_to_M, "Empty")
            AddNode(Ns, Args.Texts.RestHeight & ": " & .SumDim1HeightRestAccordingParameters.MM_to_M, "Empty")
            AddNode(Ns, Args.Texts.WasteHeight & ": " & .SumDim1HeightWaste.MM_to_M, "Empty")
            AddNode(Ns, Args.Texts.CuttingWidth & ": " & .SumDim1CuttingWidth.MM_to_M, "Empty")
        End With

    End Sub

    ''' <summary>
    ''' Counterpart of AddSummaryDim1 for sheets: five area sums converted with MM2_to_M2, then the
    ''' cutting length converted with MM_to_M, under a header ending "in m/qm".
    ''' </summary>
    Private Sub AddSummaryDim2(N As TreeNode, ProjectBase As ProjectBase, GainInfo As GainInfo, Values As Summaries, IsTotal As Boolean, MitAusbeute As Boolean)
        If MitAusbeute And Not IsTotal Then Add_Ausbeute(N, GainInfo, ProjectBase)
        Dim Suffix As String = If(MitAusbeute, "", " (Plattenoptimierungen)")
        Dim t As Object = IIf(IsTotal, "-Totals", "")
        Dim Tx As String = $"{Args.Texts.Summation}{t} {Suffix} in m/qm"
        Dim Ns As TreeNode = AddNode(N, Tx, "Summation")

        With Values
            AddNode(Ns, Args.Texts.BlancsArea & ": " & .SumDim2AreaBlancs.MM2_to_M2, "Empty")
            AddNode(Ns, Args.Texts.PackedArea & ": " & .SumDim2AreaPacked.MM2_to_M2, "Empty")
            AddNode(Ns, Args.Texts.RestArea & ": " & .SumDim2AreaRestAccordingParameters.MM2_to_M2, "Empty")
            AddNode(Ns, Args.Texts.WasteArea & ": " & .SumDim2AreaWaste.MM2_to_M2, "Empty")
            AddNode(Ns, Args.Texts.CuttingArea & ": " & .SumDim2AreaCutting.MM2_to_M2, "Empty")
            AddNode(Ns, Args.Texts.CuttingLength & ": " & .SumDim2CuttingLength.MM_to_M, "Empty")
        End With
    End Sub

    ''' <summary>
    ''' For a full project, adds one gain-with-rests node, which is marked as an average with a
    ''' tooltip when both rods and sheets were optimised. For a sub-project, the same node is
    ''' followed by three more: plain gain, gain with rests, and gain with rests and saw waste.
    ''' </summary>
    Private Sub Add_Ausbeute(N As TreeNode, GainInfo As GainInfo, ProjectBase As ProjectBase)
        Dim Tx = ""
        Dim ToolTip = ""
        Dim IsOptiTeilProject = TypeOf ProjectBase Is SubProject
        ' The DirectCast is reached only when ProjectBase is not a SubProject, so it is expected
        ' to be a Project here.
        If Not IsOptiTeilProject AndAlso DirectCast(ProjectBase, Project).Result.DimensionMulti = DimensionMultiEnum.OneAnd2 Then
            Tx = " (Durchschnitt)"
            ToolTip = "Durchschnitt der Ausbeute (mit Resten) der einzelnen Teilprojekte von Platten und Stangen"
        End If

        Dim NA As TreeNode = AddNode(N, Args.Texts.GainWithRests & Tx & ": " & GetTextGain(GainInfo.GainWithRests) & "%", "BallYellow")
        NA.ToolTipText = ToolTip

        If IsOptiTeilProject Then
            Dim NA1 As TreeNode = AddNode(N, Args.Texts.Gain & ": " & GetTextGain(GainInfo.Gain) & "%", "BallBlue")
            Dim NA2 As TreeNode = AddNode(N, Args.Texts.GainWithRests & ": " & GetTextGain(GainInfo.GainWithRests) & "%", "BallYellow")
            Dim NA3 As TreeNode = AddNode(N, Args.Texts.GainWithRestsAndSawWaste & ": " & GetTextGain(GainInfo.GainWithRestsAndSawWaste) & "%", "BallGreen")
        End If

    End Sub

    ''' <summary>
    ''' Does nothing for a missing result. Start and end are formatted as day.month.year time, and
    ''' the duration is rounded to whole milliseconds by CInt.
    ''' </summary>
    Private Sub Add_CalcTime(N As TreeNode, ResultBase As ResultBase)
        If ResultBase Is Nothing Then Exit Sub

        Dim CalcTimeInfo As CalcTimeInfo = ResultBase.CalcTimeInfo
        Dim Nt As TreeNode = AddNode(N, Args.Texts.CalcTime, "Time")
        AddNode(Nt, "Start: " & CalcTimeInfo.BeginDateUtc().ToString("dd.MM.yy HH:mm:ss"), "TimeElement")
        AddNode(Nt, "End: " & CalcTimeInfo.EndDateUtc().ToString("dd.MM.yy HH:mm:ss"), "TimeElement")
        AddNode(Nt, "Dauer: " & CInt(CalcTimeInfo.Duration.TotalMilliseconds) & " ms", "Timer")

    End Sub

    ''' <summary>
    ''' Each node gets a fresh GUID key, so keys never clash even when texts repeat; no code here
    ''' looks nodes up by key.
    ''' </summary>
    Private Function KeyGuid() As String
        Return "K_" & Guid.NewGuid.ToString
    End Function

    ''' <summary>
    ''' A Nothing parent means the root of tv_OptiResult, so DO_Draw must have set that field. The
    ''' same key is used for the normal and the selected image.
    ''' </summary>
    Private Function AddNode(N As TreeNode, Text As String, ImageKey As String) As TreeNode
        Dim NC As TreeNodeCollection
        If N Is Nothing Then NC = tv_OptiResult.Nodes Else NC = N.Nodes

        Return NC.Add(KeyGuid, Text, ImageKey, ImageKey)
    End Function

    ''' <summary>
    ''' Maps a dimension to the image-key suffix: "1" for dimension One, "2" for anything else.
    ''' </summary>
    Private Function AddDim(TypDimension As TypDimensionEnum) As String
        Return AddDim(TypDimension = TypDimensionEnum.One)
    End Function

    Private Function AddDim(IsDim1 As Boolean) As String
        Return If(IsDim1, "1", "2")
    End Function

    ''' <summary>
    ''' Suffix for multi-dimension image keys; any value outside the three cases gives "None", e.g.
    ''' "Blancs_DimNone".
    ''' </summary>
    Private Function AddDimUsed(DimUsed As DimensionMultiEnum) As String
        Select Case DimUsed
            Case DimensionMultiEnum.One
                Return "1"
            Case DimensionMultiEnum.Two
                Return "2"
            Case DimensionMultiEnum.OneAnd2
                Return "1and2"
            Case Else
                Return "None"
        End Select
    End Function

    ''' <summary>
    ''' Every length in the tree goes through this formatter with FMT_Laengen and an empty second
    ''' argument, so all lengths share one format.
    ''' </summary>
    Private Function GetTextZahl(Zahl As Double) As String
        Return Tools.mTools.HoleFormatedValueZahl(Zahl, "", Args.FMT_Laengen)
    End Function

    Private Function GetText_LxB(SourceItem As SourceItem) As String
        Return GetText_LxB(SourceItem.CalculationHeight, SourceItem.CalculationWidth, SourceItem.CalculationDimension = TypDimensionEnum.One)
    End Function


    ''' <summary>
    ''' One-dimensional items show only the length; two-dimensional items show "length x width".
    ''' </summary>
    Private Function GetText_LxB(Length As Double, Width As Double, IsDim1 As Boolean) As String
        Dim Tx = GetTextZahl(Length)
        If Not IsDim1 Then Tx += " x " & GetTextZahl(Width)
        Return Tx

    End Function

    ''' <summary>
    ''' Gains are stored as fractions and shown as percentages: 0.875 is passed on as 87.5 and
    ''' formatted with FMT_Gain; callers append the "%".
    ''' </summary>
    Private Function GetTextGain(Gain As Double) As String
        Return Tools.mTools.HoleFormatedValueZahl(Gain * 100, "", Args.FMT_Gain)
    End Function

    ''' <summary>
    ''' A one-dimensional position is shown along a single axis as "bottom - top (top minus
    ''' bottom)", e.g. Bottom 100 and Top 350 give "100 - 350 (250)". A two-dimensional one is shown
    ''' as "left,bottom - right,top (height x width)".
    ''' </summary>
    Private Function Dim_LB_Pos(Pos As Position, IsDim1 As Boolean) As String
        Dim tx As String
        If IsDim1 Then
            tx = Tools.mTools.HoleFormatedValueZahl(Pos.Bottom, "", Args.FMT_Laengen)
            tx += " - " & Tools.mTools.HoleFormatedValueZahl(Pos.Top, "", Args.FMT_Laengen)
            tx += " (" & Tools.mTools.HoleFormatedValueZahl(Pos.Top - Pos.Bottom, "", Args.FMT_Laengen) & ")"
        Else
            tx = TextPunkt(Pos.Left, Pos.Bottom)
            tx += " - " & TextPunkt(Pos.Right, Pos.Top)
            tx += " (" & Tools.mTools.HoleFormatedValueZahl(Pos.Height, "", Args.FMT_Laengen)
            tx += "x" & Tools.mTools.HoleFormatedValueZahl(Pos.Width, "", Args.FMT_Laengen) & ")"
        End If
        Return tx
    End Function

    ''' <summary>
    ''' Formats a point as "x,y" using the length format; it reads Args, so it only works after
    ''' DO_Draw has run.
    ''' </summary>
    Public Function TextPunkt(X As Double, Y As Double) As String
        Dim tx As String = Tools.mTools.HoleFormatedValueZahl(X, "", Args.FMT_Laengen)
        tx += "," & Tools.mTools.HoleFormatedValueZahl(Y, "", Args.FMT_Laengen)
        Return tx
    End Function

    ''' <summary>
    ''' Formats a single length with FMT_Laengen; used for the cut width and, like TextPunkt,
    ''' depends on Args being set.
    ''' </summary>
    Public Function TextValue(Value As Double) As String
        Return Tools.mTools.HoleFormatedValueZahl(Value, "", Args.FMT_Laengen)
    End Function
End Class
