' Carries yield figures. GainInfo holds three yield ratios (plain, with rests, and with rests plus
' saw waste) and shows the plain one as a percentage. GainInfos bundles one overall GainInfo and
' one each for the first and second dimension. Each GainInfos getter creates an empty GainInfo on
' first read, so callers never receive Nothing and can write into the returned object directly.
' The private interface properties route IGainInfos access to these same instances.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports IOptiObjects
Imports RensaBex.Attributes

Namespace OptiObjects
    <Serializable>
    <VarInfoClass("GA")>
    Public Class GainInfo
        Inherits Base.ObjectBase
        Implements IGainInfo

        Public Property Gain As Double Implements IGainInfo.Gain
        Public Property GainWithRests As Double Implements IGainInfo.GainWithRests
        Public Property GainWithRestsAndSawWaste As Double Implements IGainInfo.GainWithRestsAndSawWaste

        <DisplayAttribute(Name:="Ausbeute in Prozent", ShortName:="Aus\nbeute\nin %")>
        <Description("Ausbeute ohne Reste in Prozent")>
        <VarInfo("GP", TypFormatEnum.Ausbeute)>
        Public ReadOnly Property GainProz() As Double
            Get
                ' Treats Gain as a fraction: 0.853 gives 85.3. Only Gain has a percent form here;
                ' the two ratios that include rests do not.
                Return Me.Gain * 100
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Gain.ToString
        End Function

    End Class

    <Serializable>
    Public Class GainInfos
        Inherits Base.ObjectBase
        Implements IGainInfos

        Private _GainInfo As GainInfo
        ''' <summary>
        ''' Lazy getter: a fresh GainInfo is created whenever the field is Nothing, so assigning
        ''' Nothing only makes the next read return a new, empty object.
        ''' </summary>
        Public Property GainInfo As GainInfo
            Get
                If Me._GainInfo Is Nothing Then
                    Me._GainInfo = New GainInfo
                End If
                Return Me._GainInfo
            End Get
            Set(ByVal value As GainInfo)
                SetValue(Me._GainInfo, value, "GainInfo")
            End Set
        End Property

        ''' <summary>
        ''' The interface setter converts IGainInfo to the concrete GainInfo at runtime, so only
        ''' GainInfo instances can be assigned; GainInfoDim1_ and GainInfoDim2_ work the same way.
        ''' </summary>
        Private Property GainInfo_() As IGainInfo Implements IGainInfos.GainInfo
            Get
                Return Me.GainInfo
            End Get
            Set(ByVal value As IGainInfo)
                Me.GainInfo = value
            End Set
        End Property

        Private _GainInfoDim1 As GainInfo
        Public Property GainInfoDim1 As GainInfo
            Get
                If Me._GainInfoDim1 Is Nothing Then
                    Me._GainInfoDim1 = New GainInfo
                End If
                Return Me._GainInfoDim1
            End Get
            Set(ByVal value As GainInfo)
                SetValue(Me._GainInfoDim1, value, "GainInfoDim1")
            End Set
        End Property

        Private Property GainInfoDim1_() As IGainInfo Implements IGainInfos.GainInfoDim1
            Get
                Return GainInfoDim1
            End Get
            Set(ByVal value As IGainInfo)
                GainInfoDim1 = value
            End Set
        End Property

        Private _GainInfoDim2 As GainInfo
        Public Property GainInfoDim2 As GainInfo
            Get
                If Me._GainInfoDim2 Is Nothing Then
                    Me._GainInfoDim2 = New GainInfo
                End If
                Return Me._GainInfoDim2
            End Get
            Set(ByVal value As GainInfo)
                SetValue(Me._GainInfoDim2, value, "GainInfoDim2")
            End Set
        End Property

        Private Property GainInfoDim2_() As IGainInfo Implements IGainInfos.GainInfoDim2
            Get
                Return GainInfoDim2
            End Get
            Set(ByVal value As IGainInfo)
                GainInfoDim2 = value
            End Set
        End Property


        Public Overrides Function ToString() As String
            ' Reading GainInfo here creates it if needed, so ToString always works and shows the
            ' overall Gain.
            Return Me.GainInfo.ToString
        End Function
    End Class

End Namespace
