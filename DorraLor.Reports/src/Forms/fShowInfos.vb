' Declares the fShowInfos class under Forms, and this body defines no members.
Imports DorraLor.Std.Extensions
Namespace Forms
Public Class fShowInfos


End Class
End Namespace
