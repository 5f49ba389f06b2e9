' Groups the drawing settings: one Appearances object and four DrawInfos, one for each pair of
' layout (ÜBERSICHT or DETAIL) and dimension (Dim1 or Dim2). Each getter creates its object on
' first access, and each new DrawInfos gets InitStandard for its own pair at that point, so these
' properties never hand out Nothing. Callers reach a DrawInfos through GetDrawInfos, keyed by
' Layout and DimensionEnum, or through the default indexer, keyed by layout and a Dim1 flag; both
' use the same four properties. InitStandard resets all five objects at once.
Imports DorraLor.Attributes
Imports DorraLor.Helpers
Imports RensaBex
Imports galdaTix
Imports galdaTix.Base
Imports RensaBex.OptiObjects
Imports galdaTix.EN

Namespace Settings
    <Serializable>
    <CanSetDefaultValue>
    <ComponentModel.TypeConverter(GetType(ComponentModel.ExpandableObjectConverter))>
    Public Class SettingsDraw
        Inherits PropertyChangedBase

        Public Sub New()

        End Sub


        ''' <summary>
        ''' Content visibility makes designer serialization write the members of the Appearances
        ''' object rather than replace the reference.
        ''' </summary>
        <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Content)>
        <ComponentModel.Description("alle Einstellungen für Schriftart usw.")>
        Public Property Appearances As Appearances
            Get
                ' A field left Nothing, whether never set or set to Nothing through the setter, is
                ' replaced with a new Appearances on the next read.
                If _Appearances Is Nothing Then
                    _Appearances = New Appearances
                End If
                Return _Appearances
            End Get
            Set(value As Appearances)
                SetValue(_Appearances, value)
            End Set
        End Property
        Private _Appearances As Appearances = Nothing

        <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Content)>
        <ComponentModel.DisplayName("Infos für Übersicht Stangen")>
        Public Property DrawInfosUebersichtDim1 As DrawInfos
            Get
                ' Follows the same lazy rule as Appearances, but also initializes the new object
                ' for ÜBERSICHT and Dim1. The other three DrawInfos getters repeat this pattern
                ' with their own pair.
                If _DrawInfosUebersichtDim1 Is Nothing Then
                    _DrawInfosUebersichtDim1 = New DrawInfos
                    _DrawInfosUebersichtDim1.InitStandard(Ansicht_Layout:=Layout.ÜBERSICHT, IsDim1:=True)
                End If
                Return _DrawInfosUebersichtDim1
            End Get
            Set(value As DrawInfos)
                SetValue(_DrawInfosUebersichtDim1, value)
            End Set
        End Property
        Private _DrawInfosUebersichtDim1 As DrawInfos


        <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Content)>
        <ComponentModel.DisplayName("Infos für Übersicht Platten")>
        Public Property DrawInfosUebersichtDim2 As DrawInfos
            Get
                If _DrawInfosUebersichtDim2 Is Nothing Then
                    _DrawInfosUebersichtDim2 = New DrawInfos
                    _DrawInfosUebersichtDim2.InitStandard(Ansicht_Layout:=Layout.ÜBERSICHT, IsDim1:=False)
                End If
                Return _DrawInfosUebersichtDim2
            End Get
            Set(value As DrawInfos)
                SetValue(_DrawInfosUebersichtDim2, value)
            End Set
        End Property
        Private _DrawInfosUebersichtDim2 As DrawInfos


        <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Content)>
        <ComponentModel.DisplayName("Infos für Detail Stangen")>
        Public Property DrawInfosDetailDim1 As DrawInfos
            Get
                If _DrawInfosDetailDim1 Is Nothing Then
                    _DrawInfosDetailDim1 = New DrawInfos
                    _DrawInfosDetailDim1.InitStandard(Ansicht_Layout:=Layout.DETAIL, IsDim1:=True)
                End If
                Return _DrawInfosDetailDim1
            End Get
            Set(value As DrawInfos)
                SetValue(_DrawInfosDetailDim1, value)
            End Set
        End Property
        Private _DrawInfosDetailDim1 As DrawInfos


        <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Content)>
        <ComponentModel.DisplayName("Infos für Detail Platten")>
        Public Property DrawInfosDetailDim2 As DrawInfos
            Get
                If _DrawInfosDetailDim2 Is Nothing Then
                    _DrawInfosDetailDim2 = New DrawInfos
                    _DrawInfosDetailDim2.InitStandard(Ansicht_Layout:=Layout.DETAIL, IsDim1:=False)
                End If
                Return _DrawInfosDetailDim2
            End Get
            Set(value As DrawInfos)
                SetValue(_DrawInfosDetailDim2, value)
            End Set
        End Property
        Private _DrawInfosDetailDim2 As DrawInfos

        Public Sub InitStandard()
            ' Works through the getters, so a missing object is created first, and a new DrawInfos
            ' is initialized twice. Existing objects are reinitialized in place rather than
            ' replaced, so the setters and SetValue do not run.
            Appearances.Init_Standards()

            DrawInfosUebersichtDim1.InitStandard(Ansicht_Layout:=Layout.ÜBERSICHT, IsDim1:=True)
            DrawInfosUebersichtDim2.InitStandard(Ansicht_Layout:=Layout.ÜBERSICHT, IsDim1:=False)
            DrawInfosDetailDim1.InitStandard(Ansicht_Layout:=Layout.DETAIL, IsDim1:=True)
            DrawInfosDetailDim2.InitStandard(Ansicht_Layout:=Layout.DETAIL, IsDim1:=False)
        End Sub

        Public Function GetDrawInfos(Layout As galdaTix.EN.Layout, Dimension As IOptiObjects.DimensionEnum) As DrawInfos
            ' Only the exact pairs below match, and any other Layout or DimensionEnum value falls
            ' through to Nothing. For example, (DETAIL, Dim1) gives DrawInfosDetailDim1.
            Select Case Layout
                Case Layout.ÜBERSICHT
                    Select Case Dimension
                        Case IOptiObjects.DimensionEnum.Dim2
                            Return DrawInfosUebersichtDim2
                        Case IOptiObjects.DimensionEnum.Dim1
                            Return DrawInfosUebersichtDim1
                    End Select
                Case Layout.DETAIL
                    Select Case Dimension
                        Case IOptiObjects.DimensionEnum.Dim2
                            Return DrawInfosDetailDim2
                        Case IOptiObjects.DimensionEnum.Dim1
                            Return DrawInfosDetailDim1
                    End Select
            End Select
            Return Nothing
        End Function

        Default Public Property DrawInfosByInfos(Ansicht_Layout As galdaTix.EN.Layout, IsDim1 As Boolean) As DrawInfos
            Get
                ' Unlike GetDrawInfos, this treats every layout other than ÜBERSICHT as DETAIL, so
                ' the getter never returns Nothing. For example, (DETAIL, False) gives
                ' DrawInfosDetailDim2.
                If Ansicht_Layout = galdaTix.EN.Layout.ÜBERSICHT Then
                    If IsDim1 Then
                        Return DrawInfosUebersichtDim1
                    Else
                        Return DrawInfosUebersichtDim2
                    End If
                Else
                    If IsDim1 Then
                        Return DrawInfosDetailDim1
                    Else
                        Return DrawInfosDetailDim2
                    End If
                End If

            End Get
            Set(value As DrawInfos)
                ' Assigns through the public properties, so each write goes through SetValue just
                ' as a direct property set would.
                If Ansicht_Layout = galdaTix.EN.Layout.ÜBERSICHT Then
                    If IsDim1 Then
                        DrawInfosUebersichtDim1 = value
                    Else
                        DrawInfosUebersichtDim2 = value
                    End If
                Else
                    If IsDim1 Then
                        DrawInfosDetailDim1 = value
                    Else
                        DrawInfosDetailDim2 = value
                    End If
                End If

            End Set
        End Property

        ''' <summary>
        ''' With the expandable converter, the property grid shows this text on the collapsed row,
        ''' so the row stays blank instead of showing the type name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return ""
        End Function

    End Class
End Namespace
