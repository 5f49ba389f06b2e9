Imports CutOptiOnlineObjects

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
    End Sub

    Private Sub AddCommand(MenuText As String, CommandText As String, Command As Action)
        Dim Top = Menu.Items.OfType(Of ToolStripMenuItem).FirstOrDefault(Function(x) x.Text = MenuText)
        If Top Is Nothing Then
            Top = New ToolStripMenuItem(MenuText)
            Menu.Items.Add(Top)
        End If
        Top.DropDownItems.Add(CommandText, Nothing, Sub() DorraLor.FktTry.TrySub(Me, Command))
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
