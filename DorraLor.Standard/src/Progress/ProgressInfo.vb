' Describes a progress state: a range, a current value and a caption, each raising change
' notification through SetValue. Percent is computed on every read and raises no notification of
' its own. AssignFrom copies another instance property by property.
Namespace Progress
  Public Class ProgressInfo
    Inherits Helpers.PropertyChangedBase

    Public Sub New()

    End Sub

#Region "Properties"

    Public Property MinValue As Integer
      Get
        Return _MinValue
      End Get
      Set(ByVal value As Integer)
        SetValue(_MinValue, value, NameOf(MinValue))
      End Set
    End Property
    Private _MinValue As Integer

    Public Property MaxValue As Integer
      Get
        Return _MaxValue
      End Get
      Set(ByVal value As Integer)
        SetValue(_MaxValue, value, NameOf(MaxValue))
      End Set
    End Property
    Private _MaxValue As Integer

    Public Property Value As Integer
      Get
        Return _Value
      End Get
      Set(ByVal value As Integer)
        SetValue(_Value, value, NameOf(Value))
      End Set
    End Property
    Private _Value As Integer

    Public Property Caption As String
      Get
        Return _Caption
      End Get
      Set(ByVal value As String)
        SetValue(_Caption, value, NameOf(Caption))
      End Set
    End Property
    Private _Caption As String

    ''' <summary>
    ''' When MaxValue equals MinValue, the Double division yields Infinity or NaN instead of
    ''' throwing.
    ''' </summary>
    Public ReadOnly Property Percent As Double
      Get
        ' Computes (Value - MinValue) * 100 / (MaxValue - MinValue), so Min 0, Max 200, Value 50 gives 25. The
        ' arithmetic is done in Double, so large values do not overflow.
        Return (CDbl(Value) - MinValue) * 100.0 / (CDbl(MaxValue) - MinValue)
      End Get
    End Property

    ''' <summary>
    ''' Shows Value against MaxValue, not the range. For example, Value 50, MaxValue 200 and Caption
    ''' "Load" give "50/200 - Load".
    ''' </summary>
    Public Overridable Function GetText() As String
      Return $"{Value}/{MaxValue} - {Caption}"
    End Function

#End Region

#Region "Methods"

    ''' <summary>
    ''' Copies in the order Min, Max, Value, Caption. A handler reacting to an early change still
    ''' sees the old values of the later properties.
    ''' </summary>
    Public Sub AssignFrom(ProgressInfo As ProgressInfo)
      Me.MinValue = ProgressInfo.MinValue
      Me.MaxValue = ProgressInfo.MaxValue
      Me.Value = ProgressInfo.Value
      Me.Caption = ProgressInfo.Caption
    End Sub

#End Region

  End Class
End Namespace
