' Implements the package control that turns the drawer's result into child report controls. Each
' print replaces the panel's previous controls with those of the new drawing, and errors are shown
' rather than raised.
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient

Imports galdaTix

Imports DevExpress.XtraReports.UI
Imports DevExpress.Utils.Serializing
Imports DevExpress.Drawing.Design
Imports System.ComponentModel
Imports System.Drawing
Imports galdaTix.Draw
Imports PriviNixReports.Base
Imports PriviNixReports.EN
Imports DorraLor.Units
Imports DorraLor.Extensions


<DisplayName("Optimierungs Packmuster")>
<Description("DorraLor - Packmuster")>
<ToolboxBitmap("d:\ProjekteNet5\CutOpti\NetFw48\PriviNixReports\Resources\OptiDim2_32.png")>
Public Class Package_Objects
    Inherits Package_Base

    Public Sub New()

    End Sub

    Public Overrides ReadOnly Property TypControl As TypControl
        Get
            Return EN.TypControl.XRControls
        End Get
    End Property

    Protected Overrides Sub DO_CreateObjects(Args As DrawArguments)

        Try
            ' The 10 × 10 bitmap only supplies a Graphics object for the drawer. Args.Graphics is
            ' cleared in Finally, so the disposed object is not left in the arguments.
            Using BMP As New Bitmap(10, 10), GR = Graphics.FromImage(BMP)
                Args.Graphics = GR
                Args.Layout = Layout
                Try
                    Dim xReport = Report

                    GraphicsDpi.SetGraphicsDpi(Dpi)

                    Dim Drw As New Drawer
                    Dim Draw = Drw.DO_Draw(Args)


                    ' Cleared only after drawing succeeds, so a failed draw keeps the previous
                    ' record's controls.
                    Controls.Clear()

                    Draw.To_XRPanel(Me)


                Catch ex As Exception
                    ShowError(ex)
                Finally
                    Args.Graphics = Nothing
                End Try

            End Using
        Catch ex As Exception
            ' The names of the control chain up to the root are appended to the message, so the
            ' failing control can be found.
            ex.AppendExMessage(FktReports.GetControlNamesBisRoot(Me))
            ShowError(ex)
        End Try



    End Sub


End Class
