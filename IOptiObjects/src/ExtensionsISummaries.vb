' Arithmetic on ISummaries through reflection: GetTotal scales each property by a count on a deep
' clone, AddSummaries adds another summary into the first in place, and GetGainInfo turns the sums
' into ratios for one dimension. The arithmetic methods share the cached list Pis and write Double
' values.
Imports System.Runtime.CompilerServices
Imports System.Reflection

Public Module ExtensionsISummaries

    Private _Pis As PropertyInfo()
    Private ReadOnly Property Pis As PropertyInfo()
        Get
            ' Filled on first use; GetProperties on an interface type returns only the properties
            ' that ISummaries itself declares.
            If _Pis Is Nothing Then _Pis = GetType(ISummaries).GetProperties()
            Return _Pis
        End Get
    End Property

    ''' <summary>
    ''' Multipliziert allen Statistics-Properties mit Count.
    ''' </summary>
    <Extension> Public Function GetTotal(Value As ISummaries, Count As Double) As ISummaries
        ' Working on a clone leaves Value unchanged; e.g. a property of 2.5 with Count 4 becomes
        ' 10 in the result.
        Dim Total As ISummaries = Value.CloneDeepOfT
        For Each Pi As PropertyInfo In Pis
            Try
                Dim ValueDouble As Double = CDbl(Pi.GetValue(Value))
                Pi.SetValue(Total, ValueDouble * Count)
            Catch ex As System.Exception
                ' A property that cannot be read, converted or set triggers Debugger.Break and
                ' keeps its cloned value.
                Diagnostics.Debugger.Break()
            End Try
        Next
        Return Total
    End Function
    ''' <summary>
    ''' Addiert die Felder von SummariesToAdd zu Value
    ''' </summary>
    <Extension> Public Sub AddSummaries(Value As ISummaries, SummariesToAdd As ISummaries)
        For Each Pi As PropertyInfo In Pis
            Dim ValueDouble As Double = CDbl(Pi.GetValue(Value))
            Dim ValueToAddDouble As Double = CDbl(Pi.GetValue(SummariesToAdd))
            Pi.SetValue(Value, ValueDouble + ValueToAddDouble)
        Next
    End Sub


    <Extension> Public Function GetGainInfo(Value As ISummaries, Factory As IFactory, Dimension As DimensionEnum) As IGainInfo
        Dim GainInfo = Factory.CreateOptiObject(Of IGainInfo)
        If Dimension = DimensionEnum.Dim2 Then
            ' Gains are only set when something was packed; e.g. packed 60, rest 20 and cutting 5
            ' over a blank area of 100 give 0.6, 0.8 and 0.85. Otherwise the object comes back as
            ' the factory made it.
            If Value.SumDim2AreaPacked > 0 Then
                GainInfo.Gain = Value.SumDim2AreaPacked _
                             / Value.SumDim2CalcAreaBlancs

                GainInfo.GainWithRests = (Value.SumDim2AreaPacked + Value.SumDim2AreaRestAccordingParameters) _
                                       / Value.SumDim2CalcAreaBlancs

                GainInfo.GainWithRestsAndSawWaste = (Value.SumDim2AreaPacked + Value.SumDim2AreaRestAccordingParameters + Value.SumDim2AreaCutting) _
                                                  / Value.SumDim2CalcAreaBlancs
            End If
        Else
            ' Dim1
            If Value.SumDim1HeightPacked > 0 Then
                GainInfo.Gain = Value.SumDim1HeightPacked _
                              / Value.SumDim1CalcHeightBlancs

                GainInfo.GainWithRests = (Value.SumDim1HeightPacked + Value.SumDim1HeightRestAccordingParameters) _
                                       / Value.SumDim1CalcHeightBlancs

                GainInfo.GainWithRestsAndSawWaste = (Value.SumDim1HeightPacked + Value.SumDim1HeightRestAccordingParameters + Value.SumDim1CuttingWidth) _
                                                  / Value.SumDim1CalcHeightBlancs
            End If
        End If
        Return GainInfo
    End Function

End Module
