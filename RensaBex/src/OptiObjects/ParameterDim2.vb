' Holds the serializable settings for two-dimensional optimization and exposes them through
' IParameterDim2. Each option is a private field behind a property whose getter returns the field
' and whose setter passes the field and the new value to the inherited SetValue. The attributes on
' each property describe it, such as label, grid band, import flag and default, for code that
' reads them by reflection. None of these attributes assigns a value.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports IOptiObjects
Imports DorraLor.Attr.Daten
Imports DorraLor.Attributes
Imports RensaBex.Attributes

Namespace OptiObjects


    ''' <summary>
    ''' Parameter 2-Dimensional (Laden, Schneiden, Pendelschnitt...)
    ''' </summary>
    <Serializable>
    Public Class ParameterDim2
        Inherits RensaBex.Base.ObjectBase
        Implements IOptiObjects.IParameterDim2


        ''' <summary>
        ''' Backing field for WastePosition. It starts at enum value 0 because neither the
        ''' declaration nor the constructor assigns it, and the same holds for every field here.
        ''' </summary>
        Private _WastePosition As IOptiObjects.WastePositionEnum

        ''' <summary>
        ''' Declared as a Const because attribute arguments must be compile-time constants; it
        ''' supplies the text of the Description attribute on MinimalItemLengthOnBorderHeight.
        ''' </summary>
        Private Const coMinimalItemLengthOnBorderHeight As String = "Zuschnitte, bei denen eine Seite kleiner ist, werden nicht am horizontalen Rand des Rohlinges gepackt"
        Private _MinimalItemLengthOnBorderHeight As Double 'Zuschnitte, bei denen eine Seite kleiner ist, werden nicht am horizontalen Rand des Rohlinges gepackt
        ''' <summary>
        ''' Serves the same role for the Description attribute on MinimalItemLengthOnBorderWidth.
        ''' </summary>
        Private Const coMinimalItemLengthOnBorderWidth As String = "Zuschnitte, bei denen eine Seite kleiner ist, werden nicht am vertikalen Rand des Rohlinges gepackt"
        Private _MinimalItemLengthOnBorderWidth As Double 'Zuschnitte, bei denen eine Seite kleiner ist, werden nicht am vertikalen Rand des Rohlinges gepackt

        ''' <summary>
        ''' These fields are private and touched only by their own properties, so every change to
        ''' these options passes through SetValue.
        ''' </summary>
        Private _SnipComingOffMode As IOptiObjects.SnipComingOffModeEnum 'Modus Schnitt abkommend
        Private _SinglePieceStrips As Boolean 'Einzelteilstreifen
        Private _NumberOfStages As Integer 'Anzahl der Etagen

        Private _OnlyPiecesOfTheSameHeightInAStrip As Boolean 'Nur gleich hohe Teile in einen Streifen packen
        Private _OnlyPiecesOfTheSameHeightInAStrip_Tolerance As Double 'Nur gleich hohe Teile in einen Streifen packen Toleranz

        Private _CutMode As IOptiObjects.CutModeEnum

        Private _SnipDirectionVer As IOptiObjects.DirectionVerEnum
        Private _SnipDirectionHor As IOptiObjects.DirectionHorEnum
        Private _DirectionFirstCut As IOptiObjects.DirectionFirstCutEnum

        ''' <summary>
        ''' Thresholds behind the three CutsMinimal properties. Their setters accept any Double,
        ''' including zero or negative values, and pass it unchanged to SetValue.
        ''' </summary>
        Private _CutsMinimalAreaToBeRest As Double
        Private _CutsMinimalLengthToBeRestFirstSide As Double
        Private _CutsMinimalLengthToBeRestSecondSide As Double

        ''' <summary>
        ''' The constructor is empty and DefaultValue attributes do not assign fields. A new
        ''' instance therefore reports NumberOfStages 0, not 3, and CutsMinimalAreaToBeRest 0, not
        ''' 1000, unless other code applies the declared defaults.
        ''' </summary>
        Public Sub New()
        End Sub


#Region "Properties für die Handhabung der Optimierungen"


        ''' <summary>
        ''' Unlike the other options, this property has no attributes at all, so reflection over
        ''' Description, VarInfo or DefaultValue finds nothing for WastePosition.
        ''' </summary>
        Public Property WastePosition As IOptiObjects.WastePositionEnum Implements IOptiObjects.IParameterDim2.WastePosition
            Get
                Return _WastePosition
            End Get
            Set(Value As IOptiObjects.WastePositionEnum)

                ' The empty trailing argument leaves SetValue's optional third parameter at its
                ' default, exactly as omitting it does in the other setters.
                SetValue(_WastePosition, Value, )

            End Set
        End Property


        ''' <summary>
        ''' Zuschnitte, bei denen eine Seite kleiner ist, werden nicht am horizontalen Rand des Rohlinges gepackt
        ''' </summary>
        <Description(coMinimalItemLengthOnBorderHeight)>
        <VarInfo("Min. Länge", TypFormatEnum.Laenge)>
        <OptiInfo(TypDimensionOnly:=TypDimensionEnum.D2)>
        <GridBandInfo("Optimierungsoptionen", GBRow:=2)>
        Public Property MinimalItemLengthOnBorderHeight As Double Implements IOptiObjects.IParameterDim2.MinimalItemLengthOnBorderHeight
            Get
                ' Both border limits sit in grid band Optimierungsoptionen, row 2, but differ in
                ' OptiInfo: TypDimensionOnly is D2 here and D4 on MinimalItemLengthOnBorderWidth.
                Return _MinimalItemLengthOnBorderHeight
            End Get
            Set(Value As Double)
                SetValue(_MinimalItemLengthOnBorderHeight, Value)
            End Set
        End Property

        ''' <summary>
        ''' Zuschnitte, bei denen eine Seite kleiner ist, werden nicht am vertikalen Rand des Rohlinges gepackt
        ''' </summary>
        <Description(coMinimalItemLengthOnBorderWidth)>
        <VarInfo("Min. Länge", TypFormatEnum.Laenge)>
        <OptiInfo(TypDimensionOnly:=TypDimensionEnum.D4)>
        <GridBandInfo("Optimierungsoptionen", GBRow:=2)>
        Public Property MinimalItemLengthOnBorderWidth As Double Implements IOptiObjects.IParameterDim2.MinimalItemLengthOnBorderWidth
            Get
                Return _MinimalItemLengthOnBorderWidth
            End Get
            Set(Value As Double)
                SetValue(_MinimalItemLengthOnBorderWidth, Value)
            End Set
        End Property

        ''' <summary>
        ''' Modus Schnitt abkommend
        ''' </summary>
        <Description("Modus Schnitt abkommend")>
        <VarInfo, Import(False)>
        Public Property SnipComingOffMode As IOptiObjects.SnipComingOffModeEnum Implements IOptiObjects.IParameterDim2.SnipComingOffMode
            Get
                ' SnipComingOffMode has an argument-less VarInfo and Import(False). Unlike the
                ' options after it, it has no DefaultValue, CanStandard or OptiInfo.
                Return _SnipComingOffMode
            End Get
            Set(Value As IOptiObjects.SnipComingOffModeEnum)
                SetValue(_SnipComingOffMode, Value)
            End Set
        End Property


        ''' <summary>
        ''' Einzelteilstreifen (Modus Block)
        ''' </summary>
        <Description("Einzelteilstreifen (Modus Block)")>
        <VarInfo, Import(False)>
        <DefaultValue(False)>
        <CanStandard()>
        <OptiInfo(IsPropertyDim2Only:=True)>
        Public Property SinglePieceStrips As Boolean Implements IOptiObjects.IParameterDim2.SinglePieceStrips
            Get
                ' From here on, every option carries OptiInfo(IsPropertyDim2Only:=True),
                ' CanStandard and a DefaultValue. The DefaultValue is what a PropertyGrid compares
                ' against to show a value as changed and to enable Reset.
                Return _SinglePieceStrips
            End Get
            Set(Value As Boolean)
                SetValue(_SinglePieceStrips, Value)
            End Set
        End Property

        ''' <summary>
        ''' Anzahl der Etagen
        ''' </summary>
        <Description("Anzahl der Etagen")>
        <VarInfo, Import(False)>
        <DefaultValue(3)>
        <CanStandard()>
        <OptiInfo(IsPropertyDim2Only:=True)>
        Public Property NumberOfStages As Integer Implements IOptiObjects.IParameterDim2.NumberOfStages
            Get
                ' The declared default is 3 stages, but the setter itself puts no lower or upper
                ' bound on the count.
                Return _NumberOfStages
            End Get
            Set(Value As Integer)
                SetValue(_NumberOfStages, Value)
            End Set
        End Property

        ''' <summary>
        ''' Nur gleich hohe Teile in einen Streifen packen
        ''' </summary>
        <Description("Nur gleich hohe Teile in einen Streifen packen")>
        <VarInfo, Import(False)>
        <DefaultValue(False)>
        <CanStandard()>
        <OptiInfo(IsPropertyDim2Only:=True)>
        <System.ComponentModel.Browsable(False)>
        <System.Obsolete("Question")>
        Public Property OnlyPiecesOfTheSameHeightInAStrip As Boolean Implements IOptiObjects.IParameterDim2.OnlyPiecesOfTheSameHeightInAStrip
            Get
                ' Obsolete makes the compiler warn wherever this property is referenced through
                ' the class, while calls through IParameterDim2 do not see the attribute.
                ' Browsable(False) hides it from property grids. Its value is still stored through
                ' SetValue like any other option.
                Return _OnlyPiecesOfTheSameHeightInAStrip
            End Get
            Set(Value As Boolean)
                SetValue(_OnlyPiecesOfTheSameHeightInAStrip, Value)
            End Set
        End Property


        ''' <summary>
        ''' Nur gleich hohe Teile in einen Streifen packen Toleranzwert
        ''' </summary>
        <Description("Nur gleich hohe Teile in einen Streifen packen Toleranzwert")>
        <VarInfo, Import(False)>
        <DefaultValue(10.0)>
        <CanStandard(StandardValueEnum.KW1)>
        <OptiInfo(IsPropertyDim2Only:=True)>
        <System.ComponentModel.Browsable(False)>
        Public Property OnlyPiecesOfTheSameHeightInAStrip_Tolerance As Double Implements IOptiObjects.IParameterDim2.OnlyPiecesOfTheSameHeightInAStrip_Tolerance
            Get
                ' Hidden from property grids like the flag above, but not Obsolete. It is kept in
                ' a separate field, so setting the flag does not change the tolerance, and the
                ' reverse.
                Return _OnlyPiecesOfTheSameHeightInAStrip_Tolerance
            End Get
            Set(Value As Double)
                SetValue(_OnlyPiecesOfTheSameHeightInAStrip_Tolerance, Value)
            End Set
        End Property


        ''' <summary>
        ''' Schneidmodus
        ''' </summary>
        <Description("Schneidmodus")>
        <VarInfo, Import(False)>
        <DefaultValue(CutModeEnum.ManuellerRestschnitt)>
        <DefaultValueInteger(2)>
        <CanStandard()>
        <OptiInfo(IsPropertyDim2Only:=True)>
        Public Property CutMode As IOptiObjects.CutModeEnum Implements IOptiObjects.IParameterDim2.CutMode
            Get
                ' Carries both an enum DefaultValue and a DefaultValueInteger.
                ' System.ComponentModel tooling reads the enum one, ManuellerRestschnitt; the
                ' integer one serves only code that reads DefaultValueInteger.
                Return _CutMode
            End Get
            Set(Value As IOptiObjects.CutModeEnum)
                SetValue(_CutMode, Value)
            End Set
        End Property


        ''' <summary>
        ''' Schnitt abkommend (Vertikaler)
        ''' </summary>
        <Description("Schnitt abkommend (Vertikaler)")>
        <VarInfo, Import(False)>
        <DefaultValue(DirectionVerEnum.Zuerst_Oben)>
        <DefaultValueInteger(2)>
        <CanStandard()>
        <OptiInfo(IsPropertyDim2Only:=True)>
        Public Property SnipDirectionVer As IOptiObjects.DirectionVerEnum Implements IOptiObjects.IParameterDim2.SnipDirectionVer
            Get
                ' Vertical and horizontal directions are separate enum types with separate
                ' defaults: Zuerst_Oben here and Zuerst_Links for SnipDirectionHor.
                Return _SnipDirectionVer
            End Get
            Set(Value As IOptiObjects.DirectionVerEnum)
                SetValue(_SnipDirectionVer, Value)
            End Set
        End Property


        ''' <summary>
        ''' Schnitt abkommend (Horizontal)
        ''' </summary>
        <Description("Schnitt abkommend (Horizontal)")>
        <VarInfo, Import(False)>
        <DefaultValue(DirectionHorEnum.Zuerst_Links)>
        <DefaultValueInteger(2)>
        <CanStandard()>
        <OptiInfo(IsPropertyDim2Only:=True)>
        Public Property SnipDirectionHor As IOptiObjects.DirectionHorEnum Implements IOptiObjects.IParameterDim2.SnipDirectionHor
            Get
                Return _SnipDirectionHor
            End Get
            Set(Value As IOptiObjects.DirectionHorEnum)
                SetValue(_SnipDirectionHor, Value)
            End Set
        End Property


        ''' <summary>
        ''' Unlike the direction options above, this one gets a VarInfo short code and format and no
        ''' Import attribute; its default is AutoBreite_AutoHoehe.
        ''' </summary>
        <DefaultValue(DirectionFirstCutEnum.AutoBreite_AutoHoehe)>
        <System.ComponentModel.Description("Richtung des ersten Schnittes")>
        <VarInfo("RES", TypFormatEnum.Zahl)>
        <CanStandard()>
        <OptiInfo(IsPropertyDim2Only:=True)>
        Public Property DirectionFirstCut As IOptiObjects.DirectionFirstCutEnum Implements IOptiObjects.IParameterDim2.DirectionFirstCut
            Get
                Return _DirectionFirstCut
            End Get
            Set(Value As IOptiObjects.DirectionFirstCutEnum)
                SetValue(_DirectionFirstCut, Value)
            End Set
        End Property

        ''' <summary>
        ''' The three CutsMinimal thresholds share one pattern: a VarInfo short code with a Flaeche
        ''' or Laenge format, CanStandard, and an Integer-literal DefaultValue of 1000, 100 and 200
        ''' respectively.
        ''' </summary>
        <DefaultValue(1000)>
        <Description("Schnitt abkommend - Größter Reststreifen mit der kleinsten Fläche wird geschnitten")>
        <VarInfo("MiFl", TypFormatEnum.Flaeche)>
        <CanStandard()>
        <OptiInfo(IsPropertyDim2Only:=True)>
        Public Property CutsMinimalAreaToBeRest As Double Implements IOptiObjects.IParameterDim2.CutsMinimalAreaToBeRest
            Get
                Return _CutsMinimalAreaToBeRest
            End Get
            Set(Value As Double)
                SetValue(_CutsMinimalAreaToBeRest, Value)
            End Set
        End Property

        <DefaultValue(100)>
        <Description("Schnitt abkommend - Minimale Länge einer Seite, damit es als Reststreifen gilt (erste Seite)")>
        <VarInfo("ReL1", TypFormatEnum.Laenge)>
        <CanStandard()>
        <OptiInfo(IsPropertyDim2Only:=True)>
        Public Property CutsMinimalLengthToBeRestFirstSide As Double Implements IOptiObjects.IParameterDim2.CutsMinimalLengthToBeRestFirstSide
            Get
                Return _CutsMinimalLengthToBeRestFirstSide
            End Get
            Set(Value As Double)
                SetValue(_CutsMinimalLengthToBeRestFirstSide, Value)
            End Set
        End Property


        <DefaultValue(200)>
        <Description("Schnitt abkommend - Minimale Länge einer Seite, damit es als Reststreifen gilt (zweite Seite)")>
        <VarInfo("ReL2", TypFormatEnum.Laenge)>
        <CanStandard()>
        <OptiInfo(IsPropertyDim2Only:=True)>
        Public Property CutsMinimalLengthToBeRestSecondSide As Double Implements IOptiObjects.IParameterDim2.CutsMinimalLengthToBeRestSecondSide
            Get
                Return _CutsMinimalLengthToBeRestSecondSide
            End Get
            Set(Value As Double)
                SetValue(_CutsMinimalLengthToBeRestSecondSide, Value)
            End Set
        End Property


#End Region


        ''' <summary>
        ''' Returns an empty string, so lists and debuggers that call ToString show nothing for a
        ''' parameter set. When no Caption property exists, UniversalCollectionTypeConverter then
        ''' labels the entry with its index alone.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return ""
        End Function

    End Class
End Namespace
