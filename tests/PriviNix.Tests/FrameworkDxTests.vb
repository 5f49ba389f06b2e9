Imports System.ComponentModel.DataAnnotations
Imports System.IO
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DorraLor.Attr.Daten
Imports DorraLor.Dx
Imports PriviNix.Tests.ProjectJobsTests
Imports Xunit

Public Class FrameworkDxTests

    Public Enum Holzart
        Buche
        Eiche
    End Enum

    ''' <summary>
    ''' The attributes drive both the grid columns and the layout editors; VisiblePosition 1 to 4
    ''' sets the order, and Intern is excluded from both by Create:=False.
    ''' </summary>
    Public Class Brett
        <Display(Name:="Bezeichnung", ShortName:="Bez.", Description:="Name des Bretts")>
        <GridColumnInfo(Width:=150, VisiblePosition:=1)>
        <RepositoryInfo(MaxLength:=40)>
        Public Property Name As String = ""
        <Display(Name:="Länge")>
        <GridColumnInfo(VisiblePosition:=2)>
        Public Property Laenge As Integer
        <Display(Name:="Gehobelt")>
        <GridColumnInfo(VisiblePosition:=3)>
        Public Property Gehobelt As Boolean
        <Display(Name:="Holz")>
        <GridColumnInfo(VisiblePosition:=4)>
        Public Property Holz As Holzart
        <GridColumnInfo(Create:=False)>
        <EditorInfo(Create:=False)>
        Public Property Intern As String = ""
    End Class

    ''' <summary>Once a visible form matches, Act runs on it from a timer: that is how a modal dialog is answered.</summary>
    Friend Shared Sub WhenShown(Match As Func(Of Form, Boolean), Act As Action(Of Form))
        ' A WinForms timer ticks on the UI thread, so it keeps firing while a modal dialog runs
        ' its own message loop, polling every 100 ms.
        Dim T As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               Dim Dlg = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso Match(x))
                               ' No matching visible form yet: the timer keeps polling.
                               If Dlg Is Nothing Then Return
                               ' The timer is disposed before Act runs, so Act runs only once even
                               ' if it opens a modal form of its own.
                               T.Dispose()
                               Act(Dlg)
                           End Sub
        T.Start()
    End Sub

    ''' <summary>Clicks the dialog's button with that text, or closes the dialog (no text, or no such button: nothing blocks); returns the texts it showed.</summary>
    Friend Shared Function Click(Dlg As Form, Optional Text As String = Nothing) As String
        ' The texts are captured before the click or close, which may dispose the dialog.
        Dim Shown = Dlg.Text & "|" & String.Join("|", AllControls(Dlg).Select(Function(x) x.Text))
        ' "&" is removed so mnemonic captions match; with Text Nothing no button matches, so the
        ' dialog is closed.
        Dim Btn = AllControls(Dlg).OfType(Of Button).FirstOrDefault(Function(b) Text IsNot Nothing AndAlso b.Text.Replace("&", "") = Text)
        If Btn Is Nothing Then Dlg.Close() Else Btn.PerformClick()
        Return Shown
    End Function

    <Fact>
    Public Sub ErrorsReachTheGlobalEventAndAreShownWithDetailsAndQuestionsReturnTheAnswer()
        Using Owner As New Form
            Owner.Show()
            Dim Seen As Exception = Nothing
            Dim Handler As Global.DorraLor.GlobalEvents.ExceptionEventHandler = Sub(s, e) Seen = e.Exception
            Dim Details = ""
            ' Both watchers are set up before the throw, because the message box and the details
            ' form are modal and block the calling thread.
            WhenShown(Function(f) f.GetType.FullName.Contains("MessageBox"), Sub(Box) Click(Box, "OK"))
            WhenShown(Function(f) TypeOf f Is Global.DorraLor.WinForms.Forms.fShowException, Sub(f) Details = Click(f))
            AddHandler Global.DorraLor.GlobalEvents.Exception, Handler
            ' TrySub catches the exception and returns it after showing it.
            Dim Ex = Global.DorraLor.mFktDirekt.TrySub(Owner, Sub() Throw New InvalidOperationException("Säge blockiert"))
            ' The global event is shared by all tests, so the handler is removed right after use.
            RemoveHandler Global.DorraLor.GlobalEvents.Exception, Handler
            Assert.Same(Seen, Ex)
            Assert.Equal("Säge blockiert", Ex.Message)
            Assert.Contains("Säge blockiert", Details)

            Dim Question = ""
            WhenShown(Function(f) TypeOf f Is Global.DorraLor.Dx.Forms.fMessageBoxForm, Sub(Box) Question = Click(Box, "No"))
            ' MsgDxFrage returns the button the timer clicked.
            Assert.Equal(DialogResult.No, Global.DorraLor.mFktDirekt.MsgDxFrage(Owner, "Wirklich löschen?"))
            Assert.Contains("Wirklich löschen?", Question)
        End Using
    End Sub

    <Fact>
    Public Sub PropsDialogWhoseAcceptanceIsCancelledAndThenClosedReportsNoAcceptance()
        Using Dlg As New Global.DorraLor.WinForms.Forms.fShowProps
            ' Cancelling the acceptance event leaves the dialog open, so the timer closes it
            ' afterwards.
            AddHandler Dlg.ClickedUeberommen, Sub(s, e) e.Cancel = True
            WhenShown(Function(f) f Is Dlg, Sub(f)
                                                Click(f, "Übernehmen")
                                                f.Close()
                                            End Sub)
            ' This call returns only after the timer action has closed the form.
            Dlg._Show(New Brett With {.Name = "Buche"}, Nothing, "Brett", True)
            Assert.False(Dlg.resUebernommen)
        End Using
    End Sub

    <Fact>
    Public Sub GridColumnsAreBuiltFromColumnInfosAndEditTheRows()
        Using F As New Form, Grid As New DevExpress.XtraGrid.GridControl With {.Dock = DockStyle.Fill}
            Dim View As New Global.DorraLor.Dx.Controls.Grid.TView
            Grid.MainView = View : Grid.ViewCollection.Add(View)
            F.Controls.Add(Grid) : F.Show()
            FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Of Brett)(View)
            ' Column order follows VisiblePosition; Intern has no column.
            Assert.Equal({"Name", "Laenge", "Gehobelt", "Holz"}, View.VisibleColumns.Cast(Of DevExpress.XtraGrid.Columns.GridColumn).Select(Function(c) c.FieldName))
            Assert.Null(View.Columns("Intern"))
            ' The caption comes from the ShortName of the Display attribute, not from its Name.
            Assert.Equal("Bez.", View.Columns("Name").Caption)
            Assert.Equal(150, View.Columns("Name").Width)
            Assert.Equal(40, DirectCast(View.Columns("Name").ColumnEdit, RepositoryItemTextEdit).MaxLength)
            ' The editor type follows the property type: Integer gives a spin edit, Boolean a
            ' check edit, and the enum a lookup edit.
            Assert.IsType(Of RepositoryItemSpinEdit)(View.Columns("Laenge").ColumnEdit)
            Assert.IsType(Of RepositoryItemCheckEdit)(View.Columns("Gehobelt").ColumnEdit)
            Assert.IsType(Of RepositoryItemLookUpEdit)(View.Columns("Holz").ColumnEdit)

            Dim Rows As New List(Of Brett) From {New Brett With {.Name = "Buche", .Laenge = 2000, .Holz = Holzart.Eiche}}
            Grid.DataSource = Rows
            Assert.Equal(2000, View.GetRowCellValue(0, "Laenge"))
            View.SetRowCellValue(0, "Name", "Eiche")
            ' A cell edit writes through to the bound list item.
            Assert.Equal("Eiche", Rows(0).Name)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteKeyDeletesTheRowOnlyWhereTheViewAllowsDeleting()
        Using F As New Form, Grid As New Global.DorraLor.Dx.Controls.Grid.tGrid With {.Dock = DockStyle.Fill}
            Dim View As New Global.DorraLor.Dx.Controls.Grid.TView, Rows As New List(Of Brett) From {New Brett With {.Name = "Buche"}}
            Grid.MainView = View : Grid.ViewCollection.Add(View)
            F.Controls.Add(Grid) : F.Show()
            Grid.DataSource = Rows
            ' Calls the protected OnKeyDown of the single DataGridView inside the grid, as a real
            ' key press would.
            Dim PressDelete = Sub() GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(AllControls(Grid).OfType(Of DataGridView).Single, {New KeyEventArgs(Keys.Delete)})
            ' With the confirmation off, no modal question blocks the key press.
            View._SettingsTRS.Sicherheitsabfrage = False
            ' Assert.Single before each press shows that False and Default left the row in place;
            ' only True deletes it, which the final Assert.Empty checks.
            For Each Allow In {DevExpress.Utils.DefaultBoolean.False, DevExpress.Utils.DefaultBoolean.Default, DevExpress.Utils.DefaultBoolean.True}
                Assert.Single(Rows)
                View.OptionsBehavior.AllowDeleteRows = Allow
                PressDelete()
            Next
            Assert.Empty(Rows)
        End Using
    End Sub

    <Fact>
    Public Sub ColumnSettingsKeepTheDisplayFormatOfAColumnWithoutEditor()
        Using F As New Form, Grid As New DevExpress.XtraGrid.GridControl With {.Dock = DockStyle.Fill}
            Dim View As New DevExpress.XtraGrid.Views.Grid.GridView
            Grid.MainView = View : Grid.ViewCollection.Add(View)
            F.Controls.Add(Grid) : F.Show()
            Grid.DataSource = New List(Of Brett) From {New Brett With {.Name = "Buche", .Laenge = 2000}}
            Dim Laenge = View.Columns("Laenge")
            ' The format is set on a column that has no ColumnEdit, which is the case under test.
            Laenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            Laenge.DisplayFormat.FormatString = "n2"
            WhenShown(Function(x) TypeOf x Is Global.DorraLor.Dx.Forms.fSettingsColumnView,
                      Sub(Settings)
                          AllControls(Settings).OfType(Of SimpleButton).Single(Function(b) b.Name = "btnOk").PerformClick()
                          Settings.Close()
                      End Sub)
            ' The timer presses OK on the settings form and closes it; the returned form is then
            ' disposed.
            Global.DorraLor.Dx.Forms.fSettingsColumnView.ShowForComponent(F, View).Dispose()
            Assert.Null(Laenge.ColumnEdit)
            Assert.Equal("n2", Laenge.DisplayFormat.FormatString)
            Assert.Equal(DevExpress.Utils.FormatType.Numeric, Laenge.DisplayFormat.FormatType)
        End Using
    End Sub

    <Fact>
    Public Sub LayoutItemsAreBuiltFromColumnInfosAndEditTheRow()
        Using F As New Form, Lc As New Global.DorraLor.Dx.Controls.tLayoutControl With {.Dock = DockStyle.Fill}
            F.Controls.Add(Lc) : F.Show()
            ' The result is keyed by field name and holds one edit per created property.
            Dim Edits = FktColumnInfoLayoutControl.CreateControlsForTypeInLayoutControlGroup(Of Brett)(Lc.Root)
            Assert.Equal({"Name", "Laenge", "Gehobelt", "Holz"}, Edits.Select(Function(x) x.ColumnInfo.FieldName))
            Dim Lci = Lc.GetItemByControl(Edits("Name").BaseEdit)
            ' The label is the Display Name followed by a colon.
            Assert.Equal("Bezeichnung:", Lci.Text)
            Assert.StartsWith("Name des Bretts", Lci.OptionsToolTip.ToolTip)
            Assert.IsType(Of SpinEdit)(Edits("Laenge").BaseEdit)
            ' The check edit shows the Display Name as its own text.
            Assert.Equal("Gehobelt", Edits("Gehobelt").BaseEdit.Text)

            Dim Row As New Brett With {.Name = "Kiefer", .Laenge = 999}
            FktBaseEdits.BindBaseEditsInLayoutControlGroupToDataSource(Lc.Root, Row, True)
            Assert.Equal(999, Edits("Laenge").BaseEdit.EditValue)
            Edits("Name").BaseEdit.EditValue = "Tanne"
            ' DoValidate pushes the edited value into the bound row.
            Edits("Name").BaseEdit.DoValidate()
            Assert.Equal("Tanne", Row.Name)

            Dim Group As New DevExpress.XtraLayout.LayoutControlGroup
            Lc.Root.Add(Group)
            ' Building the same type into two groups gives 4 new edits per group, so 8 distinct
            ' edits in all.
            Dim Both = FktColumnInfoLayoutControl.CreateControlsForTypeInLayoutControlGroups(Global.DorraLor.GlobalInfos.TypeColumnInfos.GetItemForType(GetType(Brett)), {Lc.Root, Group})
            Assert.Equal(8, Both.GetBaseEdits.Distinct.Count)
            Assert.Equal(4, Group.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub PackDialogRowFromAConnectionStringShowsItsTypeAndFile()
        Dim Db = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".sqlite")
        ' The file holds 100 zero bytes, so its reported original size must be 100.
        File.WriteAllBytes(Db, New Byte(99) {})
        Using Dlg As New Global.DorraLor.Dx.Forms.fPackDataBases
            ' The database type is read from the XpoProvider part of the connection string.
            Dlg.UcPackDataBases1.ConnectionStrings.Add("XpoProvider=SQLite;Data Source=" & Db)
            Dlg.Show()
            Dim Row = Dlg.UcPackDataBases1.DatabasesToPack.Single
            Assert.Equal(Global.DorraLor.Dx.Controls.UcPackDataBases.DatabaseToPack.DataBaseTypEnum.SQLite, Row.DataBaseTyp)
            Assert.Equal(100L, Row.FileSizeOri)
        End Using
    End Sub

    <Fact>
    Public Sub TimeSpanTextShownWithoutUnitsIsReadBackInTheShownUnits()
        Using F As New Form, Ed As New Global.DorraLor.Dx.Controls.TimeSpanDblEdit
            ' With placeholders off, the text carries no unit marks, only numbers.
            Ed.Properties._PlatzhalterAusgeben = False
            F.Controls.Add(Ed) : F.Show()
            Ed.EditValue = 1.5
            Dim Box = AllControls(Ed).OfType(Of TextBoxMaskBox).Single
            ' The value is shown as its whole part, then the fraction in sixtieths: 1.5 gives "1
            ' 30".
            Assert.Equal("1 30", Box.Text)
            ' Reading back uses the same units, so "2 30" gives 2.5.
            Box.Text = "2 30"
            Assert.Equal(2.5, CDbl(Ed.EditValue))
        End Using
    End Sub

    <Fact>
    Public Sub PasswordEditStoresEncryptedAndShowsDecrypted()
        Using F As New Form, Pwd As New Global.DorraLor.Dx.Controls.PasswordEdit
            Dim Crt As New Global.DorraLor.Crypt.StringCrypterSimple3Des
            Pwd.Properties.CRT = Crt
            F.Controls.Add(Pwd) : F.Show()
            Dim Box = AllControls(Pwd).OfType(Of TextBoxMaskBox).Single
            Box.Text = "geheim123"
            ' EditValue holds the cipher text; only DeCrypt with the same crypter yields the typed
            ' text.
            Assert.NotEqual("geheim123", Pwd.EditValue)
            Assert.Equal("geheim123", Crt.DeCrypt(CStr(Pwd.EditValue)))

            ' Setting a cipher text as EditValue shows the decrypted text in the box and in
            ' Password.
            Pwd.EditValue = Crt.EnCrypt("gespeichert")
            Assert.Equal("gespeichert", Box.Text)
            Assert.Equal("gespeichert", Pwd.Password)
        End Using
    End Sub

    <Fact>
    Public Sub LastFilesAreSavedReloadedInOrderAndRemovalSticks()
        Dim File = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".xml")
        ' Each call creates a new item on the same file, so every check reads what was saved.
        Dim Reloaded = Function() New Global.DorraLor.Components.LastFilesBarSubItem With {.Filename = File}
        Dim Item = Reloaded()
        ' "a" is added twice: the duplicate is kept once, and the expected order puts the most
        ' recently added file first.
        For Each Name In {"/daten/a.opt", "/daten/b.opt", "/daten/a.opt"}
            Item.DoAddLastFile(Name)
            ' Each add happens at a later moment than the previous one.
            Threading.Thread.Sleep(20)
        Next
        Assert.Equal({"/daten/a.opt", "/daten/b.opt"}, Reloaded().LastFiles.Select(Function(x) x.FullFilename))
        ' The removal is made on a fresh item and checked on another, so it must be saved to the
        ' file.
        Reloaded().DoRemoveLastFile("/daten/b.opt")
        Assert.Equal({"/daten/a.opt"}, Reloaded().LastFiles.Select(Function(x) x.FullFilename))
    End Sub

    <Fact>
    Public Sub TextEditedInRtfEditFormIsHandedBackAsHtmlBody()
        Using F As New Form, Memo As New MemoEdit With {.Text = "<p>Zuschnitt</p>"}
            F.Controls.Add(Memo) : F.Show()
            ' The editor appends text and then closes; the Yes watcher is set up before Close
            ' because closing raises the save question.
            WhenShown(Function(x) TypeOf x Is Global.DorraLor.DxEditorsFw.RtfEditForm,
                      Sub(Editor)
                          AllControls(Editor).OfType(Of RichTextBox).Single.AppendText(" mit Kante")
                          WhenShown(Function(x) x.GetType.FullName.Contains("MessageBox"), Sub(Box) Click(Box, "Yes"))
                          Editor.Close()
                      End Sub)
            ' as the memo's "mit Html-Editor öffnen" entry does
            GetType(FktColumnInfoRepositoryItem).GetMethod("DoOpenRichTextEditor", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).
                Invoke(Nothing, {Memo, Global.DorraLor.En.TextFormatEnum.HTML})
            ' The edited text comes back as HTML body content, with the addition inside the
            ' original paragraph.
            Assert.Equal("<p>Zuschnitt mit Kante</p>", Memo.Text)
        End Using
    End Sub

End Class
