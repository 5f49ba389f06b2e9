' Gives IListSource an extension that passes the source, and an optional owner window that may be
' Nothing, to fShowDataEndUser.DoShowDataSource.
Imports DevExpress.Utils

Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports System.Windows.Forms

Imports DorraLor.Dx.Forms

Namespace Extensions

Public Module ExtensionsIListSource
    <Extension()>
    Public Sub ZeigeDatenDx(Value As IListSource, Optional Owner As IWin32Window = Nothing)
        fShowDataEndUser.DoShowDataSource(Owner, Value)
    End Sub
End Module
End Namespace
