' Holds one assembly-internal string constant for use elsewhere in this assembly.
Namespace Co

    Friend Module mCo

        Friend Const TypConnReportInfos As String = "ReportInfos"

    End Module

End Namespace
