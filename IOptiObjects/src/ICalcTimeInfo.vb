Public Interface ICalcTimeInfo
    Property BeginOleUtc As Double
    Property EndOleUtc As Double
    ReadOnly Property BeginUtc As Date
    ReadOnly Property EndUtc As Date
    ReadOnly Property Duration As TimeSpan
End Interface
