Namespace CalcDx
    ''' <summary>
    ''' Members both engine wrappers (bars and sheets) share.
    ''' </summary>
    Friend Interface ICalcDx
        Event OnFinish()
        Sub [Stop]()
        Property RandomSeed As Integer
        Property OptimizationLevel As Integer
        Property BladeWidth As Integer
        Property NumberOfRepositoryPieces As Integer
        Property NumberOfDemandPieces As Integer
        ''' <summary>
        ''' Write-only, so the value set here cannot be read back through this interface.
        ''' </summary>
        WriteOnly Property Identification As Integer
        ReadOnly Property TotalNumberOfUtilizedRepositoryPieces As Integer
        ''' <summary>
        ''' The three Save arguments are Integers rather than Booleans, matching the other on/off
        ''' settings in these interfaces such as CanRotate.
        ''' </summary>
        Sub SaveToFile(FileName As String, SaveInputData As Integer, SaveParameters As Integer, SaveResults As Integer)
    End Interface
End Namespace
