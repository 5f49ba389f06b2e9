' Passes any enumerable and an optional owner window to fShowDataEndUser.DoShowDataSource for
' display.
Namespace Extensions
Public Module ExtensionsIEnumerable

    <System.Runtime.CompilerServices.Extension()>
    Public Sub ZeigeDatenDx(ByVal Value As IEnumerable, Optional ByVal Owner As System.Windows.Forms.IWin32Window = Nothing)
        Dx.Forms.fShowDataEndUser.DoShowDataSource(Owner, Value)
    End Sub

End Module
End Namespace
