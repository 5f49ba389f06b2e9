' Saves a RibbonControl's layout by writing it to a temporary XML file and keeping the file's
' bytes in BLOB. Restoring writes those bytes to a fresh temporary file and loads the ribbon from
' it. Each temporary file is deleted when the call ends, whether or not it succeeded.
Imports System.IO
Imports DevExpress.XtraBars.Ribbon
Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.Infos

Namespace Dx.Components.Infos
  <Serializable>
  Public Class PropsToSaveRibbonControl
    Inherits PropsToSave
    Public Sub New()

    End Sub
    Public Property BLOB As Byte()
    Private ReadOnly Property FnToSaveTmp As String
      Get
        ' Unique file name in the temp folder, so saves and restores running at the same time each
        ' use their own file.
        Return Path.Combine(Path.GetTempPath, "Co2dRibbonControl_" & Guid.NewGuid().ToString("N") & ".xml")
      End Get
    End Property
    Protected Overrides Sub DoComponentFrom(UseComponent As cUseComponent, Component As System.ComponentModel.Component)
      Dim RibbonControl As RibbonControl = Component
      ' The name is read once and kept, because each read of FnToSaveTmp yields a new name and the
      ' save, the read and the delete must all hit the same file.
      Dim Fn As String = Me.FnToSaveTmp
      FktFiles.CheckCreateDirForFile(Fn)
      Try
        RibbonControl.SaveLayoutToXml(Fn)
        Me.BLOB = File.ReadAllBytes(Fn)
      Catch ex As Exception
        Global.DorraLor.GlobalEvents.OnException(Component, ex)
      Finally
        If File.Exists(Fn) Then File.Delete(Fn)
      End Try
    End Sub
    Protected Overrides Sub DoComponentTo(UseComponent As cUseComponent, Component As System.ComponentModel.Component)
      Dim RibbonControl As RibbonControl = Component
      ' With nothing saved, the ribbon keeps its current layout.
      If Me.BLOB Is Nothing Then Return
      Dim Fn As String = Me.FnToSaveTmp
      Try
        File.WriteAllBytes(Fn, Me.BLOB)
        RibbonControl.RestoreLayoutFromXml(Fn)
      Catch ex As Exception
        Global.DorraLor.GlobalEvents.OnException(Component, ex)
      Finally
        If File.Exists(Fn) Then File.Delete(Fn)
      End Try
    End Sub
  End Class
End Namespace
