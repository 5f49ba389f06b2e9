Imports CutOptiOnlineObjects
Imports DorraLor.Xpo.WinForms.Forms
Imports PriviNixDatabase.CutOptiData

''' <summary>
''' The program's main window: a command for each job of the program.
''' </summary>
Public Class MainForm
    Inherits DorraLor.Dx.Forms.fBaseDx

    Private ReadOnly Menu As New MenuStrip
    Public ReadOnly Layouts As New DorraLor.AutoLayoutProvider.AutoLayoutProvider

    ''' <summary>
    ''' The program's database and its session.
    ''' </summary>
    Public Property Database As ProgramDatabase

    ''' <summary>
    ''' The current project: what was imported, its calculation and result.
    ''' </summary>
    Public Property Project As New OptiOnlineProject

    ''' <summary>
    ''' The query the query commands work on, as XML.
    ''' </summary>
    Public Property QueryXml As String = ""

    Public Sub New()
        Layouts.BeginInit()
        Text = "PriviNix"
        Name = "MainForm"
        StartPosition = FormStartPosition.Manual
        Bounds = New Rectangle(40, 40, 1000, 700)
        MainMenuStrip = Menu
        Controls.Add(Menu)
        Layouts.ContainerControl = Me
        Layouts.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout(Name, True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Key, "Hauptfenster", True))
        Layouts.EndInit()
        AddCommand("Projekt", "Berechnen", AddressOf DoCalculate)
        AddCommand("Datenbank", "Verbindungen", AddressOf ShowConnections)
        AddCommand("Datenbank", "Basisdaten", AddressOf ShowBasisData)
        AddCommand("Datenbank", "Abfrage entwerfen", AddressOf ShowQueryDesigner)
        AddCommand("Datenbank", "Abfrage als XML", AddressOf ShowQueryXml)
        AddCommand("Datenbank", "Nicht genutzte Spalten", AddressOf ShowNotUsedFields)
    End Sub

    Private Sub AddCommand(MenuText As String, CommandText As String, Command As Action)
        Dim Top = Menu.Items.OfType(Of ToolStripMenuItem).FirstOrDefault(Function(x) x.Text = MenuText)
        If Top Is Nothing Then
            Top = New ToolStripMenuItem(MenuText)
            Menu.Items.Add(Top)
        End If
        Top.DropDownItems.Add(CommandText, Nothing, Sub() DorraLor.FktTry.TrySub(Me, Command))
    End Sub

    Public Sub ShowConnections()
        Using Form As New fEditConnectionsXpo
            Form.UcEditConnectionsXpo1.ConnectionInfo.ConnectionString = Database.ConnectionString
            Form.ShowDialog(Me)
        End Using
    End Sub

    Public Sub ShowBasisData()
        Dim Tree As New DorraLor.Dx.Controls.ucBasisDataTree With {.Dock = DockStyle.Fill}
        AddHandler Tree.LoadingGroups, Sub(s, e)
                                           e.Groups.Add(New DorraLor.Dx.Controls.ucBasisDataTree.Group(PriviNixDatabase.BasisDataConstants.BasisDataGroupBasisdata, "Basisdaten", "", Nothing))
                                           e.AssemblyWithAttributs.Add(GetType(MaterialDb).Assembly)
                                       End Sub
        AddHandler Tree.ControlCreating, Sub(s, e)
                                             If e.Control Is Nothing Then e.Control = New DorraLor.Dx.Controls.ucListAndEditorBase With {.RowType = e.ItemWithAtt.ItemType}
                                         End Sub
        DorraLor.Dx.Forms.fShow1Control.DoShow(Me, "Basisdaten", Nothing, Tree)
    End Sub

    Public Sub ShowQueryDesigner()
        Using Form As New fQueryDesigner
            Form.UcQueryDesigner1.ConnectionString = Database.ConnectionString
            Form.UcQueryDesigner1.QueryString = QueryXml
            Form.ShowDialog(Me)
            QueryXml = Form.UcQueryDesigner1.QueryString
        End Using
    End Sub

    Public Sub ShowQueryXml()
        Using Form As New fSqlSelectXml With {.DbQueryXml = QueryXml}
            Form.ShowDialog(Me)
            If Form.resUebernommen Then QueryXml = Form.DbQueryXml
        End Using
    End Sub

    Public Sub ShowNotUsedFields()
        Using Form As New DorraLor.Forms.CheckNotUsedFieldsInDbForm With {
                .ConnectionString = Database.ConnectionString,
                .TypesWithAssemblies = {GetType(MaterialDb), GetType(DorraLor.Xpo.Daten.tbConnections)},
                .NamespaceParts = {"PriviNixDatabase", "DorraLor.Xpo"}}
            Form.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Calculates the current project (bars and sheets) and keeps the result in it.
    ''' </summary>
    Public Sub DoCalculate()
        Project.Source.CheckValidElements()
        Dim CalcProject As New RensaBex.OptiObjects.Project With {.Source = Project.Source.ToCalcSource()}
        TordaLio.Calculation.DoCalculate(New Factory, CalcProject)
        Project.CalcProject = CalcProject
    End Sub

End Class
