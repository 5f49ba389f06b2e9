''' <summary>
''' The program's main window: a command for each job of the program.
''' </summary>
Public Class MainForm
    Inherits DorraLor.WinForms.Forms.fBase

    Private ReadOnly Menu As New MenuStrip

    ''' <summary>
    ''' The program's database and its session.
    ''' </summary>
    Public Property Database As ProgramDatabase

    Public Sub New()
        Text = "PriviNix"
        Size = New Size(1000, 700)
        MainMenuStrip = Menu
        Controls.Add(Menu)
    End Sub

End Class
