' Holds the optimisation settings. Parameter carries the general switches and two nested groups:
' ParameterDim1 for bar optimisation and ParameterDim2 for sheet optimisation. Both groups are
' created lazily on first read, so Dim1 and Dim2 never return Nothing. Parameter re-raises their
' PropertyChanged events, so a listener on the top object also learns of changes inside either
' group. The IParameter members for the groups are explicit private wrappers around the typed
' properties.
Imports System.ComponentModel
Imports IOptiObjects

Namespace OptiObjects
  <Serializable>
  <Description("Alle Einstellungen für die Optimierung")>
  Public Class Parameter : Inherits Base.ObjectBase : Implements IParameter

    Public Sub New()
    End Sub

    Private _RandomStart As Boolean
    Public Property RandomStart As Boolean Implements IParameter.RandomStart
      Get
        Return _RandomStart
      End Get
      Set(Value As Boolean)
        SetValue(_RandomStart, Value, NameOf(RandomStart))
      End Set
    End Property


    ''' <summary>
    ''' The description recommends OptimizationLevel values between 10 and 30, but nothing in this
    ''' class enforces a range.
    ''' </summary>
    Private Const coOptimizationLevel As String = "kennzeichnet die Optimierungsqualität (Kompromiss zwischen Rechenzeit und Qualtität), je höher der Wert - desto länger die Rechenzeit, bester Wert liegt zwischen 10 und 30"
    Private _OptimizationLevel As Integer
    <Description(coOptimizationLevel)>
    Public Property OptimizationLevel As Integer Implements IParameter.OptimizationLevel
      Get
        Return _OptimizationLevel
      End Get
      Set(Value As Integer)
        SetValue(_OptimizationLevel, Value, NameOf(OptimizationLevel))
      End Set
    End Property

    Private _DebugFilename As String
    Public Property DebugFilename As String Implements IParameter.DebugFilename
      Get
        Return _DebugFilename
      End Get
      Set(Value As String)
        SetValue(_DebugFilename, Value, NameOf(DebugFilename))
      End Set
    End Property

    Private _DebugCreateFile As Boolean
    Public Property DebugCreateFile As Boolean Implements IParameter.DebugCreateFile
      Get
        Return _DebugCreateFile
      End Get
      Set(Value As Boolean)
        SetValue(_DebugCreateFile, Value, NameOf(DebugCreateFile))
      End Set
    End Property

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below stay attached to whichever instance the
    ''' field currently holds; replacing Dim1 detaches the old group and attaches the new one.
    ''' </summary>
    Private WithEvents _Dim1 As ParameterDim1
    <Description("Parameter für Stangen-Optimierung")>
    Public Property Dim1 As ParameterDim1
      Get
        ' Lazy creation also assigns the WithEvents field, so a group created here is hooked up
        ' the same way as one that is assigned from outside.
        If _Dim1 Is Nothing Then _Dim1 = New ParameterDim1
        Return _Dim1
      End Get
      Set(Value As ParameterDim1)
        SetValue(_Dim1, Value, NameOf(Dim1))
      End Set
    End Property
    ''' <summary>
    ''' The interface value is converted to ParameterDim1 on assignment, so only a ParameterDim1 is
    ''' accepted; any other IParameterDim1 implementation fails with InvalidCastException.
    ''' </summary>
    Private Property IParameter_Dim1 As IParameterDim1 Implements IParameter.Dim1
      Get
        Return Dim1
      End Get
      Set(value As IParameterDim1)
        Dim1 = value
      End Set
    End Property

    Private WithEvents _Dim2 As ParameterDim2
    <Description("Parameter für Platten-Optimierung")>
    Public Property Dim2 As ParameterDim2
      Get
        If _Dim2 Is Nothing Then _Dim2 = New ParameterDim2
        Return _Dim2
      End Get
      Set(Value As ParameterDim2)
        SetValue(_Dim2, Value, NameOf(Dim2))
      End Set
    End Property
    ''' <summary>
    ''' Same conversion rule as for Dim1: only a ParameterDim2 instance can be assigned through
    ''' IParameter.
    ''' </summary>
    Private Property IParameter_Dim2 As IParameterDim2 Implements IParameter.Dim2
      Get
        Return Dim2
      End Get
      Set(value As IParameterDim2)
        Dim2 = value
      End Set
    End Property
#Region "ToString"
    Public Overrides Function ToString() As String
      Return ""
    End Function
#End Region

#Region "Property Changed"
    ''' <summary>
    ''' The original sender is passed on, so a listener on Parameter sees the ParameterDim1 instance
    ''' as sender and can tell from it which group changed.
    ''' </summary>
    Private Sub _Dim1_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles _Dim1.PropertyChanged
      OnPropertyChanged(sender, e)
    End Sub


    Private Sub _Dim2_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles _Dim2.PropertyChanged
      OnPropertyChanged(sender, e)
    End Sub

#End Region


  End Class

End Namespace

Namespace OptiObjects
  ''' <summary>
  ''' Holds the settings for bar optimisation; Parameter owns one instance and forwards its property
  ''' changes.
  ''' </summary>
  <Serializable>
  Public Class ParameterDim1 : Inherits Base.ObjectBase : Implements IParameterDim1

#Region "Construktor"
    Public Sub New()
      MyBase.New
    End Sub
#End Region

#Region "Properties"
    Private _SnipDirectionVer As DirectionVerEnum
    Public Property SnipDirectionVer As DirectionVerEnum Implements IParameterDim1.SnipDirectionVer
      Get
        Return _SnipDirectionVer
      End Get
      Set(Value As DirectionVerEnum)
        SetValue(_SnipDirectionVer, Value, NameOf(SnipDirectionVer))
      End Set
    End Property


    Private _CutsMinimalHeightToBeRest As Double
    Public Property CutsMinimalHeightToBeRest As Double Implements IParameterDim1.CutsMinimalHeightToBeRest
      Get
        Return _CutsMinimalHeightToBeRest
      End Get
      Set(Value As Double)
        SetValue(_CutsMinimalHeightToBeRest, Value, NameOf(CutsMinimalHeightToBeRest))
      End Set
    End Property


    Private _SpaceBetweenCuts As Double
    Public Property SpaceBetweenCuts As Double Implements IParameterDim1.SpaceBetweenCuts
      Get
        Return _SpaceBetweenCuts
      End Get
      Set(Value As Double)
        SetValue(_SpaceBetweenCuts, Value, NameOf(SpaceBetweenCuts))
      End Set
    End Property

#End Region

#Region "ToString"
    Public Overrides Function ToString() As String
      Return ""
    End Function
#End Region

  End Class
End Namespace
