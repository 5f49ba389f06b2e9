''' <summary>
''' Names of report parameters (e.g. the package id a ReportPackage is asked for).
''' </summary>
Public Enum IdNameEnum
    Id
End Enum
