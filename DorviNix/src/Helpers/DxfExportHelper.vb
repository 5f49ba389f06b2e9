' Writes the project's packages as DXF drawings, either every result package or only the current
' one, into one combined file or one file per package. DoExport picks the packages and the file
' layout, then calls PGs_To_File once per target file. That method builds a fresh DxfDocument,
' draws each package's blank, cuts and rests as closed rectangles with centered labels through
' Write_Rect and Write_Text, and saves it. Saved paths collect in resCreatedFiles, which DoExport
' resets, so PGs_To_File only works when called from DoExport.
Imports CutOptiOnlineObjects
Imports netDxf
Imports netDxf.Tables
Imports netDxf.Entities
Imports DorraLor
Imports DorraLor.Ex
Imports RensaBex

Namespace Helpers
Class DxfExportHelper
    Private resCreatedFiles As List(Of String) = Nothing
    Private Project As OptiObjects.Project
    Private SettingsDxf As Settings.SettingsExportDxf
    Private FilenameAllPackages As String
    Private FolderPackagesEinzeln As String
    Private CurrentPackage As OptiObjects.Package

    Public Sub New(Project As OptiObjects.Project, SettingsDxf As Settings.SettingsExportDxf, FilenameAllPackages As String,
                   FolderPackagesEinzeln As String, CurrentPackage As OptiObjects.Package)
        Me.Project = Project
        Me.SettingsDxf = SettingsDxf
        Me.FilenameAllPackages = FilenameAllPackages
        Me.FolderPackagesEinzeln = FolderPackagesEinzeln
        Me.CurrentPackage = CurrentPackage
    End Sub

    ''' <summary>
    ''' Returns the full paths of the saved files in the order written. When CurrentPackageOnly is
    ''' set and no current package was given, it throws before writing anything.
    ''' </summary>
    Public Function DoExport() As List(Of String)
        resCreatedFiles = New List(Of String)

        Dim PGs As OptiObjects.Package()
        If SettingsDxf.CurrentPackageOnly Then
            If CurrentPackage Is Nothing Then Throw New ExceptionInfo("Das aktuelle Packmuster wurde nicht festgelegt.")
            PGs = {CurrentPackage}
        Else
            PGs = Project.Result.Packages.ToArray
        End If

        If SettingsDxf.FileJePackage Then
            FktFiles.CheckCreateDir(FolderPackagesEinzeln)
            For Each PG In PGs
                ' The Id is zero-padded to three digits, so package 7 becomes Packmuster_007.dxf
                ' inside FolderPackagesEinzeln.
                Dim Filename As String = String.Format("Packmuster_{0}.dxf", PG.Id.ToString("000"))
                Dim FilenameComplete As String = IO.Path.Combine(FolderPackagesEinzeln, Filename)
                PGs_To_File(FilenameComplete, {PG})
            Next
        Else
            PGs_To_File(FilenameAllPackages, PGs)
        End If

        Return resCreatedFiles
    End Function

    ''' <summary>
    ''' Every package in PGs goes into the same document. Any existing file at Filename is deleted
    ''' before saving, and the path is recorded only after Save returns.
    ''' </summary>
    Private Sub PGs_To_File(Filename As String, PGs As OptiObjects.Package())
        Dim DXF = New DxfDocument()
        DXF.Comments.Clear()
        DXF.Comments.Add("Erzeugt mit Cutopti2d - Zuschnittoptimierung")

        ' Text labels and rests each share one layer across all packages in the file, while each
        ' package gets its own outline layer and cut layer.
        Dim LayerText = New Layer("TEXTs")
        DXF.Layers.Add(LayerText)

        Dim LayerRest = New Layer("RESTs")
        DXF.Layers.Add(LayerRest)


        Dim result As OptiObjects.Result = Project.Result
        ' Offset added to every drawn point. It moves right after each package only when
        ' Nebeneinander is set; otherwise all packages are drawn over each other at the origin.
        Dim PosBase = New PointF(0, 0)
        For Each PG In PGs
            Dim DimCalc = PG.SourceBlanc.CalculationDimension

            Dim LayerPG = New Layer("PG_" & PG.Id.ToString(("000")))
            DXF.Layers.Add(LayerPG)

            Dim Blanc = Project.Source.Blancs.ItemById(PG.SourceBlancId)
            Dim Pos = New OptiObjects.Position() With {
                .Left = 0, .Top = Blanc.Height, .Width = Blanc.Width, .Height = Blanc.Height
            }
            ' For one-dimensional calculation the drawn width comes from WidthDim1 instead of the
            ' blank's width, and the cuts and rests below get the same substitution.
            If DimCalc = IOptiObjects.TypDimensionEnum.Dim1 Then
                Pos.Width = SettingsDxf.WidthDim1
            End If
            Write_Rect(DXF, PosBase, Pos, LayerPG)

            Dim Txt = "PM " & PG.Id
            Dim PosText = New OptiObjects.Position
            PosText.Left = Pos.Left
            ' The package caption sits one font height beyond the blank's Top edge, centered over
            ' the full drawn width.
            PosText.Top = Pos.Top + SettingsDxf.FontHeight
            PosText.Width = Pos.Width
            PosText.Height = SettingsDxf.FontHeight
            Write_Text(DXF, PosBase, PosText, Txt, LayerText)

            Dim LayerCut = New Layer(LayerPG.Name & "_CUTs")
            DXF.Layers.Add(LayerCut)
            For Each Cut In PG.Cuts
                Dim SrcCut = Project.Source.Cuts.ItemById(Cut.SourceCutId)
                For Each Pos0 In Cut.Positions
                    Dim Pos1 = Pos0.Clone
                    If DimCalc = IOptiObjects.TypDimensionEnum.Dim1 Then Pos1.Width = SettingsDxf.WidthDim1
                    Write_Rect(DXF, PosBase, Pos1, LayerCut)

                    Dim Txt0 = SrcCut.NameObject
                    Write_Text(DXF, PosBase, Pos1, Txt0, LayerText)
                Next
            Next

            ' Any RestsMode other than All or Parameter leaves Rsts as Nothing, so no rests are
            ' drawn for the package.
            Dim Rsts As OptiObjects.RestLst = Nothing
            Select Case SettingsDxf.RestsMode
                Case En.DxfRestsModeEnum.All : Rsts = PG.RestsAll
                Case En.DxfRestsModeEnum.Parameter : Rsts = PG.RestsAccordingToParameters
            End Select
            If Rsts IsNot Nothing Then
                For Each Rest In Rsts
                    Dim Rest1 = Rest.Clone
                    If DimCalc = IOptiObjects.TypDimensionEnum.Dim1 Then Rest1.Width = SettingsDxf.WidthDim1
                    Write_Rect(DXF, PosBase, Rest1, LayerRest)

                    Dim Txt1 = "R: Id=" & Rest.Id
                    Write_Text(DXF, PosBase, Rest1, Txt1, LayerText)
                Next
            End If

            If SettingsDxf.Nebeneinander Then
                ' The step uses the drawn width. For example, a width of 2000 with OffsetX 100
                ' places the next package 2100 units further right.
                PosBase.X += Pos.Width + SettingsDxf.OffsetX
            End If
        Next

        FktFiles.CheckDeleteFile(Filename)
        FktFiles.CheckCreateDirForFile(Filename)
        ' With SaveMode Binary, netDxf writes a binary DXF; any other mode writes ASCII.
        Dim binary = SettingsDxf.SaveMode = En.DxfSaveModeEnum.Binary
        FktFiles.CheckCreateDirForFile(Filename)
        DXF.Save(Filename, binary)
        resCreatedFiles.Add(Filename)
    End Sub

    Private Overloads Sub Write_Text(DXF As DxfDocument, PosBase As PointF, Pos As OptiObjects.Position, Text As String, Layer As Layer)
        ' The text is anchored at the middle-center point of Pos and aligned MiddleCenter, so it
        ' sits centered inside the rectangle at FontHeight size.
        Dim P1 = Pos.GetPosition(ContentAlignment.MiddleCenter)
        Dim V1 = New Vector2(PosBase.X + P1.X, PosBase.Y + P1.Y)
        Dim Text0 = New Text(Text, V1, SettingsDxf.FontHeight)
        Text0.Alignment = TextAlignment.MiddleCenter
        Text0.Layer = Layer
        DXF.Entities.Add(Text0)
    End Sub

    Private Overloads Sub Write_Rect(DXF As DxfDocument, PosBase As PointF, Pos As OptiObjects.Position, Layer As Layer)
        ' Corners are added bottom-left, top-left, top-right and bottom-right, and the polyline is
        ' closed, giving a four-sided outline.
        Dim Punkte = New List(Of Polyline2DVertex)
        Punkte.Add(GetVertex(PosBase, Pos.GetPosition(ContentAlignment.BottomLeft)))
        Punkte.Add(GetVertex(PosBase, Pos.GetPosition(ContentAlignment.TopLeft)))
        Punkte.Add(GetVertex(PosBase, Pos.GetPosition(ContentAlignment.TopRight)))
        Punkte.Add(GetVertex(PosBase, Pos.GetPosition(ContentAlignment.BottomRight)))
        Dim Pline = New Polyline2D(Punkte, True)
        Pline.Layer = Layer
        DXF.Entities.Add(Pline)
    End Sub

    Private Function GetVertex(Pbase As PointF, P As PointF) As Polyline2DVertex
        ' Shifts the point by the base offset. The third argument is the bulge, and zero keeps
        ' each segment straight.
        Return New Polyline2DVertex(Pbase.X + P.X, Pbase.Y + P.Y, 0)
    End Function

End Class




End Namespace
