Imports System.IO
Imports PriviNixDatabase
Imports PriviNixDatabase.CutOptiData
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DorraLor.Xpo
Imports DorraLor.Xpo.Daten
Imports PriviNix
Imports Xunit

Public Class DatabaseTests

    Public Shared Function TempDatabase() As String
        ' A new folder name on each call keeps tests from sharing a database file. Only the path
        ' is built here.
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"), "PriviNix.sqlite")
    End Function

    <Fact>
    Public Sub BasisDataRowsAreSavedFoundChangedAndDeletedAcrossRestarts()
        Dim File = TempDatabase()
        Dim First As New ProgramDatabase(File)
        Dim Eiche As New MaterialDb(First.Session) With {.MaterialKey = "Eiche", .CutWidth = 4}
        Eiche.Save()
        Call New SourceItemDb(First.Session) With {.TypSourceItem = En.TypSourceItemEnum.Blanc, .MaterialKey = "Eiche", .Height = 2800, .Width = 2070, .Count = 3}.Save()
        Call New LabelFormat(First.Session) With {.LabelFormatName = "A4 3x7"}.Save()
        Call New ProtectorDb(First.Session) With {.Color = System.Drawing.Color.White}.Save()

        ' A second instance on the same file stands for a program restart: everything below must
        ' come from the file.
        Dim Second As New ProgramDatabase(File)
        Dim Found = Second.Session.FindObject(Of MaterialDb)(CriteriaOperator.Parse("MaterialKey = ?", "Eiche"))
        Assert.Equal(4.0, Found.CutWidth)
        ' A fresh database is expected to already hold one connection row keyed with the data
        ' standard's name.
        Assert.Equal(DorraLor.En.TypConnectionStandards.Data.ToString, Second.Session.FindObject(Of tbConnections)(Nothing).ConnectionKey)
        Assert.Equal(2070.0, New XPCollection(Of SourceItemDb)(Second.Session, CriteriaOperator.Parse("MaterialKey = 'Eiche' And Count > 2")).Cast(Of SourceItemDb).Single.Width)
        Assert.Equal(System.Drawing.Color.White.ToArgb, Second.Session.FindObject(Of ProtectorDb)(Nothing).Color.ToArgb)
        ' A colour that was never set is read back as empty.
        Assert.True(Second.Session.FindObject(Of SourceItemDb)(Nothing).Color.IsEmpty)
        Assert.Equal("A4 3x7", Second.Session.GetObjectByKey(Of LabelFormat)(Second.Session.FindObject(Of LabelFormat)(Nothing).Id).LabelFormatName)
        Found.CutWidth = 3.2
        Found.Save()
        ' Counts the rows whose CutWidth equals 3.2, which proves that the change was written and
        ' that no copy was added.
        Assert.Equal(1, FktDatabase.GetCountInDb(Of MaterialDb, Double)(Second.Session, "CutWidth", 3.2))

        Found.Delete()
        ' A third instance no longer sees the deleted material.
        Assert.Null(New ProgramDatabase(File).Session.FindObject(Of MaterialDb)(Nothing))
    End Sub

    <Fact>
    Public Sub DuplicateMaterialKeyAndLabelSizeAreDerived()
        Dim Db As New ProgramDatabase(TempDatabase())
        Call New MaterialDb(Db.Session) With {.MaterialKey = "Buche"}.Save()
        Dim Again As New MaterialDb(Db.Session) With {.MaterialKey = "Buche"}
        ' A row with the same key as a stored one is reported as existing; a new key gives
        ' Nothing.
        Assert.NotNull(Again.CheckRowExistInDatabase(Db.Session, Again))
        Assert.Null(Again.CheckRowExistInDatabase(Db.Session, New MaterialDb(Db.Session) With {.MaterialKey = "Ahorn"}))

        Dim Format As New LabelFormat(Db.Session) With {.Page_Width_mm = 210, .Page_Height_mm = 297, .Count_Hor = 3, .Count_Ver = 7,
            .Border_Left_mm = 5, .Border_Right_mm = 5, .Border_Top_mm = 10, .Border_Bottom_mm = 10}
        ' Worked values: (210 − 5 − 5) / 3 = 66.67 wide and (297 − 10 − 10) / 7 = 39.57 high.
        Format.DO_Calc_ETK_Size()
        Assert.Equal(66.67, Format.Label_Width_mm, 2)
        Assert.Equal(39.57, Format.Label_Height_mm, 2)
    End Sub

    <Fact>
    Public Sub UserLayoutBlobRoundTrips()
        Dim Db As New ProgramDatabase(TempDatabase())
        Dim Blob As Byte() = {1, 2, 3, 250}
        tbUserLayout.LayoutSave(Db.Session, "MainForm", Blob)
        Assert.Equal(Blob, tbUserLayout.LayoutLoad(Db.Session, "MainForm"))
        ' Deleting reports True, and loading afterwards gives Nothing.
        Assert.True(tbUserLayout.LayoutDelete(Db.Session, "MainForm"))
        Assert.Null(tbUserLayout.LayoutLoad(Db.Session, "MainForm"))
    End Sub

End Class
