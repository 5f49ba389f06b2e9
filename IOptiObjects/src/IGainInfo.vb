Public Interface IGainInfo
    Property Gain As Double
    Property GainWithRests As Double
    Property GainWithRestsAndSawWaste As Double
End Interface

Public Interface IGainInfos
    Property GainInfo As IGainInfo
    Property GainInfoDim1 As IGainInfo
    Property GainInfoDim2 As IGainInfo
End Interface
