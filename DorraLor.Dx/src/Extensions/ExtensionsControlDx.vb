' Extension methods on a Control that forward to mFktDirekt's TrySub family. They pass the
' control, the action, its arguments and the exception options through unchanged, and return
' whatever exception those calls return. TrySub1 exists in an Object form and a generic form,
' while TrySub2 and TrySub_n take two arguments or an array. TrySubWait defers a TrySub call by
' arming a Windows Forms timer and running the action once, on the first tick.
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Imports DevExpress.Utils

Imports DorraLor.Ex.ExtensionsModule
Imports DorraLor.Ex
Imports DorraLor.mFktDirekt

Namespace Extensions

Public Module ExtensionsControlDx
    <Extension()> _
    Public Function TrySub(C As Control, Action As Action, Optional ByVal MitMsgWennEx As Boolean = True, Optional ByVal SubhowingException As SubhowingException = Nothing) As Exception
        Return mFktDirekt.TrySub(C, Action, MitMsgWennEx, SubhowingException)
    End Function

    <Extension()> _
    Public Function TrySub1(C As Control,
                            Action As Action(Of Object),
                            OB As Object,
                            Optional ByVal MitMsgWennEx As Boolean = True,
                            Optional ByVal SubhowingException As SubhowingException = Nothing) As Exception
        Return mFktDirekt.TrySub1(C, Action, OB, MitMsgWennEx, SubhowingException)
    End Function

    <Extension()> _
    Public Function TrySub1(Of T)(C As Control,
                               Action As Action(Of T),
                               OB As T,
                               Optional ByVal MitMsgWennEx As Boolean = True,
                               Optional ByVal SubhowingException As SubhowingException = Nothing) As Exception
        Return mFktDirekt.TrySub1(C, Action, OB, MitMsgWennEx, SubhowingException)
    End Function

    <Extension()> _
    Public Function TrySub2(C As Control,
                            Action As Action(Of Object, Object),
                            OB1 As Object,
                            OB2 As Object,
                            Optional ByVal MitMsgWennEx As Boolean = True,
                            Optional ByVal SubhowingException As SubhowingException = Nothing) As Exception
        Return mFktDirekt.TrySub2(C, Action, OB1, OB2, MitMsgWennEx, SubhowingException)
    End Function

    <Extension()> _
    Public Function TrySub_n(C As Control,
                             Action As Action(Of Object()),
                             OB As Object(),
                             Optional ByVal MitMsgWennEx As Boolean = True,
                             Optional ByVal SubhowingException As SubhowingException = Nothing) As Exception
        Return mFktDirekt.TrySub_n(C, Action, OB, MitMsgWennEx, SubhowingException)
    End Function

    <Extension()> _
    Public Sub TrySubWait(C As Control,
                          AfterMilliSeconds As Integer,
                          Action As Action,
                          Optional ByVal MitMsgWennEx As Boolean = True,
                          Optional ByVal SubhowingException As SubhowingException = Nothing)

        ' A Windows Forms Timer raises Tick through the message loop of the thread that owns it.
        ' The action therefore runs on the UI thread, and only while that loop is running.
        Dim t As New Timer
        AddHandler t.Tick, Sub()
                               ' Stopping at the start of the handler limits the action to a
                               ' single run, even if it takes longer than the interval. Resetting
                               ' Interval after the stop has no effect on firing.
                               t.Stop()
                               t.Enabled = False
                               t.Interval = AfterMilliSeconds
                               ' The Exception returned by TrySub is dropped here, because
                               ' TrySubWait returned long before the tick.
                               TrySub(C, Action, MitMsgWennEx, SubhowingException)
                           End Sub

        ' The single run happens on the first Tick, about AfterMilliSeconds after this call.
        t.Interval = AfterMilliSeconds
        t.Enabled = True
        t.Start()
    End Sub


End Module
End Namespace
