' Splits a source into subprojects and finds how many decimal places its numbers need. Blancs are
' grouped into subprojects by material key and fixed priority. Each cut whose material has no
' subproject yet gets an empty one with priority 1, and the list is then sorted by material
' priority. The decimal-place functions take the largest count across cut width, item sizes and
' trims, hole edges and three Dim2 parameters, and GetFaktorToInteger turns that count into a
' power of ten.
Imports IOptiObjects
Imports TordaLio.Intern.Helpers
Imports TordaLio.Intern.Lizenz

Friend Class FktSource


    Public Shared Function Hole_TeilProjekte_GruppiertNach_SB_PrioFix_unbd_Material(Factory As IFactory, Source As ISource) As SubProjektInfoLst
        Dim TpLst = New SubProjektInfoLst
        For Each Sb In Source.Blancs
            ' A subproject is reused only when the lookup by material key and fixed priority
            ' returns one; otherwise a new one is created and added before the blanc goes in.
            Dim tpInfo = TpLst.Hole_Pro_mit_MA_Und_SB_PrioFix(Sb.MaterialKey, Sb.PriorityFix)
            If tpInfo Is Nothing Then
                tpInfo = CreateSubProject(Factory, Source, Sb.MaterialKey, Sb.PriorityFix)
                TpLst.Add(tpInfo)
            End If
            tpInfo.SubProject.Source.Blancs.AddItem(Sb)
        Next
        ' TeilProjekte für Cuts erzeugen, aber ohne SB, damit diese auch mit berücksichtigt werden
        For Each Cu In Source.Cuts
            ' The lookup uses the material key alone, so a cut whose material already has any
            ' blanc subproject adds nothing, and this loop never adds cuts to a subproject's
            ' source.
            Dim tpInfo = TpLst.Hole_Pro_mit_MA(Cu.MaterialKey)
            If tpInfo Is Nothing Then
                ' Cut-only materials get fixed priority 1.
                tpInfo = CreateSubProject(Factory, Source, Cu.MaterialKey, 1)
                TpLst.Add(tpInfo)
            End If
        Next
        TpLst.SortForMaterialPriority()
        Return TpLst
    End Function
    Private Shared Function CreateSubProject(Factory As IFactory, Source As ISource, MaterialKey As String, PriorityFIX As Integer) As SubProjektInfo
        Dim tpInfo = New SubProjektInfo

        ' TeilProjekt erzeugen
        Dim TeilPrj = Factory.CreateOptiObject(Of ISubProject)

        ' Key aus der Source nehmen
        TeilPrj.Source.MaterialKey = MaterialKey
        TeilPrj.Source.PriorityFIX = PriorityFIX

        ' Parameter abfüllen aus der Source
        TeilPrj.Source.Parameter = Source.Parameter

        ' Material abfüllen 
        tpInfo.Material = Source.Materials.ItemByKey(MaterialKey)
        ' A material key missing from Source.Materials stops the split through CalcException.DoEx,
        ' with a message built from the text returned by FktLizenz.CR.Entschluesseln and the key.
        If tpInfo.Material Is Nothing Then
            Dim Argument = FktLizenz.CR.Entschluesseln("WuPju0XXnKj1XRaSYz87kQfYA4cyQD1HDcy5QGPaWb0sKjoSitIUIuNPcx4zpv1S1SYaI8ADBs3u+y9e1gzagi3LR1lDItq2hM/9C3afCmqhIddD/6H1Qw==")
            CalcException.DoEx(Argument.RPL(MaterialKey, "$$"), Nothing)
        End If

        tpInfo.SubProject = TeilPrj
        Return tpInfo
    End Function

    Public Shared Function GetFaktorToInteger(Source As ISubSource) As Integer
        Dim i = GetDecimalPlaces(Source)
        ' For example, 3 decimal places give 10^3 = 1000. For 10 or more places the Double exceeds
        ' Integer, and CInt throws OverflowException.
        Return CInt(10 ^ i)
    End Function
    Public Shared Function GetDecimalPlaces(Source As ISubSource) As Integer
        ' Starting at 0 means a source with only whole numbers gives factor 1.
        Dim i = 0
        i = Math.Max(i, Source.CutWidth.GetDecimalPlaces())
        i = Math.Max(i, GetDecimalPlaces(Source.Blancs))
        i = Math.Max(i, GetDecimalPlaces(Source.Cuts))
        ' Holes are read per blanc, so every blanc's hole edges count toward the maximum.
        For Each Blanc In Source.Blancs
            i = Math.Max(i, GetDecimalPlaces(Blanc.Holes))
        Next
        i = Math.Max(i, GetDecimalPlaces(Source.Parameter))
        Return i
    End Function
    Private Shared Function GetDecimalPlaces(Lst As IEnumerable(Of ISourceItem)) As Integer
        Dim i = 0
        For Each Item In Lst
            i = Math.Max(i, Item.Width.GetDecimalPlaces())
            i = Math.Max(i, Item.Height.GetDecimalPlaces())
            i = Math.Max(i, Item.TrimLeft.GetDecimalPlaces())
            i = Math.Max(i, Item.TrimTop.GetDecimalPlaces())
            i = Math.Max(i, Item.TrimRight.GetDecimalPlaces())
            i = Math.Max(i, Item.TrimBottom.GetDecimalPlaces())
        Next
        Return i
    End Function

    Private Shared Function GetDecimalPlaces(Lst As IEnumerable(Of IHole)) As Integer
        Dim i = 0
        For Each Item In Lst
            i = Math.Max(i, GetDecimalPlaces(Item))
        Next
        Return i
    End Function
    Private Shared Function GetDecimalPlaces(P As IPosition) As Integer
        Dim i = 0
        i = Math.Max(i, P.Left.GetDecimalPlaces())
        i = Math.Max(i, P.Top.GetDecimalPlaces())
        i = Math.Max(i, P.Right.GetDecimalPlaces())
        i = Math.Max(i, P.Bottom.GetDecimalPlaces())
        Return i
    End Function

    ''' <summary>
    ''' Only these three Dim2 values are counted; no other parameter affects the precision.
    ''' </summary>
    Private Shared Function GetDecimalPlaces(Par As IParameter) As Integer
        Dim i = 0
        i = Math.Max(i, Par.Dim2.MinimalItemLengthOnBorderHeight.GetDecimalPlaces())
        i = Math.Max(i, Par.Dim2.MinimalItemLengthOnBorderWidth.GetDecimalPlaces())
        i = Math.Max(i, Par.Dim2.OnlyPiecesOfTheSameHeightInAStrip_Tolerance.GetDecimalPlaces())
        Return i
    End Function

End Class
