Imports galdaTix.Attr
Imports galdaTix.EN

Namespace TREE

#Region "CTexts"
''' <summary>
''' Holds the captions for a cutting-optimisation result view. They run from cutlines and blanks
''' through yields, cut lengths, heights, areas and usage counts to calculation time. Each caption
''' is a public, writable string property that starts with a German default. Each property carries a
''' Description attribute and a KeySprache attribute of kind TypKeySprache.Key, which normally hold
''' the same text. A fresh instance therefore shows German text until a property is overwritten.
''' </summary>
<System.Reflection.Obfuscation(Exclude:=True)>
Public Class CTexts
    ''' <summary>
    ''' Keys are string literals independent of the property names. For example, Snips carries the
    ''' key Cutlines, so renaming a property leaves its key unchanged.
    ''' </summary>
    <System.ComponentModel.Description("Cutlines")> <KeySprache("Cutlines", TypKeySprache.Key)> Public Property Snips As String = "Schnitte"
    ''' <summary>
    ''' Singular partner of Snips; its key Cutline differs from Cutlines only by the trailing s, so
    ''' the two keys stay distinct.
    ''' </summary>
    <System.ComponentModel.Description("Cutline")> <KeySprache("Cutline", TypKeySprache.Key)> Public Property Snip As String = "Schnitt"
    <System.ComponentModel.Description("Optimization")> <KeySprache("Optimization", TypKeySprache.Key)> Public Property Optimization As String = "Optimierung"
    ''' <summary>
    ''' The key SourceData and the property Sourcedata differ in letter case, so comparing a key
    ''' with a property name needs care with case.
    ''' </summary>
    <System.ComponentModel.Description("SourceData")> <KeySprache("SourceData", TypKeySprache.Key)> Public Property Sourcedata As String = "Ausgangsdaten"
    <System.ComponentModel.Description("Blancs")> <KeySprache("Blancs", TypKeySprache.Key)> Public Property Blancs As String = "Rohlinge"
    ''' <summary>
    ''' The property is named Reste but keyed RestLst; the same token RestLst reappears inside the
    ''' height and area keys for rests further down.
    ''' </summary>
    <System.ComponentModel.Description("RestLst")> <KeySprache("RestLst", TypKeySprache.Key)> Public Property Reste As String = "Reste"
    <System.ComponentModel.Description("Cuts")> <KeySprache("Cuts", TypKeySprache.Key)> Public Property Cuts As String = "Zuschnitte"
    <System.ComponentModel.Description("Holes")> <KeySprache("Holes", TypKeySprache.Key)> Public Property Holes As String = "Löcher"
    <System.ComponentModel.Description("Result")> <KeySprache("Result", TypKeySprache.Key)> Public Property Result As String = "Ergebnis"
    ''' <summary>
    ''' Property Summation is keyed Summaries, another place where the property name and the key
    ''' differ.
    ''' </summary>
    <System.ComponentModel.Description("Summaries")> <KeySprache("Summaries", TypKeySprache.Key)> Public Property Summation As String = "Summen"
    <System.ComponentModel.Description("Gain")> <KeySprache("Gain", TypKeySprache.Key)> Public Property Gain As String = "Ausbeute"
    ''' <summary>
    ''' The three yield captions widen step by step: yield alone, then yield including offcuts, then
    ''' yield including offcuts and saw waste.
    ''' </summary>
    <System.ComponentModel.Description("Gain_R")> <KeySprache("Gain_R", TypKeySprache.Key)> Public Property GainWithRests As String = "Ausbeute mit Resten"
    ''' <summary>
    ''' Widest of the three yield captions; its key extends Gain_R by the suffix _S.
    ''' </summary>
    <System.ComponentModel.Description("Gain_R_S")> <KeySprache("Gain_R_S", TypKeySprache.Key)> Public Property GainWithRestsAndSawWaste As String = "Ausbeute mit Resten und Sägeverschnitt"
    ''' <summary>
    ''' The key CutWidth is shorter than the property name CuttingWidth.
    ''' </summary>
    <System.ComponentModel.Description("CutWidth")> <KeySprache("CutWidth", TypKeySprache.Key)> Public Property CuttingWidth As String = "Schnittbreite"
    ''' <summary>
    ''' The three cut-length captions split the length into parts, trims and the total.
    ''' </summary>
    <System.ComponentModel.Description("CutLength")> <KeySprache("CutLength", TypKeySprache.Key)> Public Property CuttingLength As String = "Schnittlänge (Teile)"
    <System.ComponentModel.Description("CutLengthTrims")> <KeySprache("CutLengthTrims", TypKeySprache.Key)> Public Property CuttingLengthTrims As String = "Schnittlänge (Anschnitte)"
    <System.ComponentModel.Description("CutLengthTotal")> <KeySprache("CutLengthTotal", TypKeySprache.Key)> Public Property CuttingLengthTotal As String = "Schnittlänge (Total)"
    ''' <summary>
    ''' From here on the keys contain spaces, so a key is not always a valid identifier. The four
    ''' height captions name blanks, packed, rests and waste in the same order as the four area
    ''' captions that follow.
    ''' </summary>
    <System.ComponentModel.Description("Height of Blancs")> <KeySprache("Height of Blancs", TypKeySprache.Key)> Public Property BlancsHeight As String = "Höhe der Rohlinge"
    <System.ComponentModel.Description("Height packed")> <KeySprache("Height packed", TypKeySprache.Key)> Public Property PackedHeight As String = "Höhe bepackt"
    <System.ComponentModel.Description("Height of RestLst")> <KeySprache("Height of RestLst", TypKeySprache.Key)> Public Property RestHeight As String = "Höhe Reste"
    <System.ComponentModel.Description("Height Waste")> <KeySprache("Height Waste", TypKeySprache.Key)> Public Property WasteHeight As String = "Höhe Abfall"
    ''' <summary>
    ''' CuttingArea is keyed Area of Clipping, whose wording matches neither the property name nor
    ''' the German default.
    ''' </summary>
    <System.ComponentModel.Description("Area of Clipping")> <KeySprache("Area of Clipping", TypKeySprache.Key)> Public Property CuttingArea As String = "Schnittfläche"
    <System.ComponentModel.Description("Area of Blancs")> <KeySprache("Area of Blancs", TypKeySprache.Key)> Public Property BlancsArea As String = "Flächen der Rohlinge"
    ''' <summary>
    ''' The German default uses the plural Flächen here and for BlancsArea, while the rest and waste
    ''' areas use the singular Fläche; the keys are not affected.
    ''' </summary>
    <System.ComponentModel.Description("Area packed")> <KeySprache("Area packed", TypKeySprache.Key)> Public Property PackedArea As String = "Flächen bepackt"
    <System.ComponentModel.Description("Area RestLst")> <KeySprache("Area RestLst", TypKeySprache.Key)> Public Property RestArea As String = "Fläche Reste"
    <System.ComponentModel.Description("Area Waste")> <KeySprache("Area Waste", TypKeySprache.Key)> Public Property WasteArea As String = "Fläche Abfall"
    ''' <summary>
    ''' Used and not-used captions come in pairs, first for blanks and then for cuts.
    ''' </summary>
    <System.ComponentModel.Description("Used Blancs")> <KeySprache("Used Blancs", TypKeySprache.Key)> Public Property UsedBlancs As String = "verbrauchte Rohlinge"
    <System.ComponentModel.Description("Not Used Blancs")> <KeySprache("Not Used Blancs", TypKeySprache.Key)> Public Property NotUsedBlancs As String = "nicht verbrauchte Rohlinge"
    ''' <summary>
    ''' The key Used Cuts carries a default meaning packed cuts, so the German text is narrower than
    ''' the key.
    ''' </summary>
    <System.ComponentModel.Description("Used Cuts")> <KeySprache("Used Cuts", TypKeySprache.Key)> Public Property UsedCuts As String = "verpackte Zuschnitte"
    <System.ComponentModel.Description("Not Used Cuts")> <KeySprache("Not Used Cuts", TypKeySprache.Key)> Public Property NotUsedCuts As String = "nicht verpackte Zuschnitte"
    ''' <summary>
    ''' Sheets and Rods are separate captions for the two stock forms, each with its own key.
    ''' </summary>
    <System.ComponentModel.Description("Sheets")> <KeySprache("Sheets", TypKeySprache.Key)> Public Property Sheets As String = "Platten"
    <System.ComponentModel.Description("Rods")> <KeySprache("Rods", TypKeySprache.Key)> Public Property Rods As String = "Stangen"
    ''' <summary>
    ''' Caption for the state where no calculation exists yet.
    ''' </summary>
    <System.ComponentModel.Description("no Calculation exist")> <KeySprache("no Calculation exist", TypKeySprache.Key)> Public Property NoResult As String = "keine Berechnung vorhanden"
    ''' <summary>
    ''' The key Packages maps to a default meaning pack patterns.
    ''' </summary>
    <System.ComponentModel.Description("Packages")> <KeySprache("Packages", TypKeySprache.Key)> Public Property Packages As String = "Packmuster"
    ''' <summary>
    ''' This is the only caption whose Description text differs from its KeySprache key, so the two
    ''' cannot be assumed to match here.
    ''' </summary>
    <System.ComponentModel.Description("Detail-Projects")> <KeySprache("SubProjects", TypKeySprache.Key)> Public Property SubProjects As String = "Detail-Projekte"
    ''' <summary>
    ''' Last caption; its key and its Description both read CalcTime.
    ''' </summary>
    <System.ComponentModel.Description("CalcTime")> <KeySprache("CalcTime", TypKeySprache.Key)> Public Property CalcTime As String = "Berechnungszeit"
End Class

#End Region

End Namespace
