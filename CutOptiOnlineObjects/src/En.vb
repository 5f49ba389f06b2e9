''' <summary>
''' Groups the enumerations for user actions, save targets, server status codes, label filters,
''' label content and HTTP header names. StatusCode uses 200 for success and puts failures in bands:
''' 460–473 for key, ticket, user and time-stamp checks, 480–484 for size and count limits, and
''' 490–493 for account and project storage. Several enums give two names the same value, such as
''' Import and ImportExec_2 at 0, so turning such a number back into text may yield either name.
''' HttpHeaderNameEnum has no explicit values, so its numbers follow declaration order and
''' reordering changes them.
''' </summary>
Public Class En

    Public Enum UserActionEnum
        Import = 0
        Export = 1
        Calculate = 2
        ImportExec_2 = 0
    End Enum

    Public Enum TypSaveTargetEnum
        LokalFilesystem = 0
        Online = 1
        LokalDatabase = 2
    End Enum

    Public Enum StatusCode
        Ok = 200

        InvalidKey = 460
        ObjectNotFound = 461
        NotValidSourceData = 462
        CalculationError = 463
        AccountError = 464
        TicketNotFound = 465
        TicketNotActiv = 466
        TicketNotActivated = 467
        NotValidUserInfo = 468
        NotValidClient = 469
        TicketHasExpired = 470
        InvalidTimeStamp = 471
        TimeStampExceeded = 472
        ToManyTicketUser = 473

        ToManySourceBlancsDistinct = 480
        ToManySourceBlancsTotal = 481
        ToManySourceCutsDistinct = 482
        ToManySourceCutsTotal = 483
        ToManyCalculationsTotal = 484

        AccountNotFound = 490
        AccountFolderError = 491
        SaveProjectError = 492
        LoadProjectError = 493
    End Enum


    Public Enum TypLabelDetectFilter
        Alle = 1
        Nur1EikettJePackmusterUndZuschnitt = 2
        Nur1EikettJeZuschnitt = 3
        AlleEtiketten = 1
        NurEinEtikettJePackmusterUndZuschnitt = 2
        NurEinEtikettJeZuschnitt = 3
        Labeltyp = 4
    End Enum


    Public Enum TypLabelContentEnum
        Project = 1
        Package = 2
        AllCuts = 1
        AllePackmuser = 1
        NurAktuellesPackmuster = 2
    End Enum

    Public Enum HttpHeaderNameEnum
        OptiClientKey
        OptiTimestamp
        OptiSignature
        UserAgent
        UserInfo
    End Enum


End Class
