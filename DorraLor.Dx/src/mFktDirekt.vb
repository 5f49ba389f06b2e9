Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon

''' <summary>
''' Messages and guarded calls for DevExpress screens, callable without a qualifier. Messages are
''' shown through Dx.Helpers.MsgDX; TrySub* hand on to FktTry (global exception event first, then
''' the callback, then the message); the bar helpers hand on to FktBars/FktBarsRibbon.
''' </summary>
Public Module mFktDirekt

    ''' <summary>
    ''' Each call builds its own MsgDX and returns what Do_Msg returns. Owner goes through TryCast,
    ''' so an IWin32Window that is not a Control reaches Init as Nothing rather than failing.
    ''' </summary>
    Public Function MsgDX(Owner As IWin32Window, Text As String, Optional MessageBoxIcon As MessageBoxIcon = MessageBoxIcon.Information, Optional Caption As String = Nothing, Optional MessageBoxButtons As MessageBoxButtons = MessageBoxButtons.OK, Optional defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As DialogResult
        Dim M As New Dx.Helpers.MsgDX
        M.Init(Text, TryCast(Owner, Control), MessageBoxIcon, Caption, MessageBoxButtons, defaultButton)
        Return M.Do_Msg()
    End Function

    ''' <summary>
    ''' Text-only error message with the Hand icon, the caption "Fehler" and MsgDX's default OK
    ''' button.
    ''' </summary>
    Public Function MsgDxEx(Owner As IWin32Window, ExText As String) As DialogResult
        Return MsgDX(Owner, ExText, MessageBoxIcon.Hand, "Fehler")
    End Function

    ''' <summary>
    ''' No (and OnlyDevPc on other machines) shows the messages only; otherwise OK opens the full
    ''' exception view, as FktMsg.MsgEx does.
    ''' </summary>
    Public Function MsgDxEx(Owner As IWin32Window, Exception As Exception, ShowDetails As Global.DorraLor.Ex.ShowDetails) As DialogResult
        Dim Msg = FktException.GetAll_EX_Messages(Exception, True)
        ' Example: ShowDetails No gives an OK-only box on every machine, and OnlyDevPc gives it
        ' only where FktPcInfo.IsDevPc is False. Every other case falls through to the OK/Cancel
        ' box below.
        If ShowDetails = Global.DorraLor.Ex.ShowDetails.No OrElse (ShowDetails = Global.DorraLor.Ex.ShowDetails.OnlyDevPc AndAlso Not FktPcInfo.IsDevPc()) Then
            Return MsgDX(Owner, Msg, MessageBoxIcon.Error, "Fehler")
        End If
        Dim Res = MsgDX(Owner, Msg, MessageBoxIcon.Error, "Fehler", MessageBoxButtons.OKCancel)
        ' Cancel skips the exception view. The box's result is returned in both cases, so the
        ' caller can tell OK from Cancel.
        If Res = DialogResult.OK Then WinForms.Forms.fShowException.Show_EX(Exception, Owner)
        Return Res
    End Function

    Public Function MsgDxFrage(Owner As IWin32Window, Text As String) As DialogResult
        ' Caption Nothing leaves the caption to MsgDX, and the buttons are Yes and No.
        Return MsgDX(Owner, Text, MessageBoxIcon.Question, Nothing, MessageBoxButtons.YesNo)
    End Function

    Public Sub MsgDxSaved(Owner As IWin32Window, Optional Was As String = "", Optional Zusatz As String = "")
        ' Example: Was "Spalten" gives "Einstellungen gespeichert für 'Spalten'", and an empty Was
        ' gives the first part alone. VB's = and <> treat Nothing like "", so a Nothing Was or
        ' Zusatz is skipped too. Zusatz is set off by a blank line.
        Dim Text = "Einstellungen gespeichert" & If(Was = "", "", " für '" & Was & "'")
        If Zusatz <> "" Then Text &= ControlChars.NewLine & ControlChars.NewLine & Zusatz
        MsgDX(Owner, Text, MessageBoxIcon.Information, "Einstellungen")
    End Sub

    Public Function TrySub(Owner As IWin32Window, Action As Action, Optional MitMsgWennEx As Boolean = True, Optional SubhowingException As FktTry.SubhowingException = Nothing) As Exception
        ' Like each TrySub variant here, this passes every argument unchanged to its FktTry
        ' namesake and returns the Exception that FktTry gives back.
        Return FktTry.TrySub(Owner, Action, MitMsgWennEx, SubhowingException)
    End Function

    Public Function TrySub1(Owner As IWin32Window, Action As Action(Of Object), OB As Object, Optional MitMsgWennEx As Boolean = True, Optional SubhowingException As FktTry.SubhowingException = Nothing) As Exception
        Return FktTry.TrySub1(Owner, Action, OB, MitMsgWennEx, SubhowingException)
    End Function

    Public Function TrySub1(Of T)(Owner As IWin32Window, Action As Action(Of T), OB As T, Optional MitMsgWennEx As Boolean = True, Optional SubhowingException As FktTry.SubhowingException = Nothing) As Exception
        ' In the generic form OB keeps its type T, so Action needs no cast from Object.
        Return FktTry.TrySub1(Of T)(Owner, Action, OB, MitMsgWennEx, SubhowingException)
    End Function

    Public Function TrySub2(Owner As IWin32Window, Action As Action(Of Object, Object), OB1 As Object, OB2 As Object, Optional MitMsgWennEx As Boolean = True, Optional SubhowingException As FktTry.SubhowingException = Nothing) As Exception
        Return FktTry.TrySub2(Owner, Action, OB1, OB2, MitMsgWennEx, SubhowingException)
    End Function

    Public Function TrySub_n(Owner As IWin32Window, Action As Action(Of Object()), OB As Object(), Optional MitMsgWennEx As Boolean = True, Optional SubhowingException As FktTry.SubhowingException = Nothing) As Exception
        Return FktTry.TrySub_n(Owner, Action, OB, MitMsgWennEx, SubhowingException)
    End Function

    Public Sub Visiblen(Wie As Boolean, ParamArray BarItems() As BarItem)
        ' Wie is handed on as is to FktBars.Visiblen for every given item.
        Dx.FktBars.Visiblen(Wie, BarItems)
    End Sub

    Public Function Remove_Items(ParamArray Items() As BarItem) As List(Of BarItem)
        Return Dx.FktBars.Remove_Items(Items)
    End Function

    Public Function Remove_Alle_Items_Von_Page(Page As RibbonPage, AuchPage As Boolean) As List(Of BarItem)
        ' AuchPage is passed on unchanged, and the list of removed items comes from FktBarsRibbon.
        Return Dx.FktBarsRibbon.Remove_Alle_Items_Von_Page(Page, AuchPage)
    End Function

End Module
