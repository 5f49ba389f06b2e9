' Shows only the tab page that fits the import source type of the template focused in the list
' control, and hides all others. When the handle is first created at runtime, the form subscribes
' to the list's focus changes and hides the tab headers. A focus change, or a change to the
' focused template's TypImportSource, re-runs the tab selection.
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Base
Imports PriviNixDatabase

Namespace Forms
Public Class ImportVorlageForm
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Public Sub New(Session As DevExpress.Xpo.Session)
        Me.New()
        Me.Session = Session
    End Sub

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Session As DevExpress.Xpo.Session

    ''' <summary>
    ''' WithEvents means assigning a new template here moves the Changed subscription to it.
    ''' </summary>
    Private WithEvents DrImportVorlage As DatenXpo.ImportVorlage = Nothing

    Private Sub fImportVorlage_HandleCreatedFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatedFirstRuntime
        AddHandler UcImportVorlageLst1.GvVorlage.FocusedRowObjectChanged, AddressOf EhFocusedRowObjectChanged
        tab.ShowTabHeader = DevExpress.Utils.DefaultBoolean.False
    End Sub

    Private Sub EhFocusedRowObjectChanged(sender As Object, e As FocusedRowObjectChangedEventArgs)
        DrImportVorlage = UcImportVorlageLst1.DrFocused

        DoVisiblen_TabPages_For_TypImportSource()
    End Sub

    ''' <summary>
    ''' Only TypImportSource changes affect the tabs; other property changes are ignored.
    ''' </summary>
    Private Sub DrImportVorlage_Changed(sender As Object, e As DevExpress.Xpo.ObjectChangeEventArgs) Handles DrImportVorlage.Changed
        Select Case e.PropertyName
            Case NameOf(DrImportVorlage.TypImportSource)
                DoVisiblen_TabPages_For_TypImportSource()
        End Select
    End Sub

    Private Sub DoVisiblen_TabPages_For_TypImportSource()
        Dim OpenTab As DevExpress.XtraTab.XtraTabPage = Nothing
        ' With no focused template, the null-conditional gives Nothing, no case matches, and all
        ' pages stay hidden; any other source type hides them too.
        Select Case DrImportVorlage?.TypImportSource
            Case En.TypImportSourceEnum.Text
                OpenTab = tpImportText
            Case En.TypImportSourceEnum.Datenbank
                OpenTab = tpImportDatabase
        End Select

        ' BeginUpdate and EndUpdate batch the hiding and showing, so the control redraws once.
        tab.BeginUpdate()

        For Each TabPage As DevExpress.XtraTab.XtraTabPage In tab.TabPages
            TabPage.Visible = False
        Next

        If OpenTab IsNot Nothing Then
            OpenTab.Visible = True
            tab.SelectedTabPage = OpenTab
        End If

        tab.EndUpdate()

    End Sub

End Class
End Namespace
