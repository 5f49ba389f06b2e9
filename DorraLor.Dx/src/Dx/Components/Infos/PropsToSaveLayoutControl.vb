' Saves a LayoutControl's layout into a byte array through the control's own stream save, and
' restores it from that array with the matching stream restore.
Imports System.IO
Imports DevExpress.XtraLayout
Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.Infos

Namespace Dx.Components.Infos
  <Serializable>
  Public Class PropsToSaveLayoutControl
    Inherits PropsToSave
    Public Sub New()
      CountSaved_Items = 0
    End Sub
    Public Property BLOB As Byte()
    Public Property CountSaved_Items As Integer
    Protected Overrides Sub DoComponentFrom(UseComponent As cUseComponent, Component As System.ComponentModel.Component)
      Dim LayoutControl As LayoutControl = Component
      ' This runs before the layout is written, so its effect on item sizes becomes part of the
      ' stored layout.
      FktLayoutControl.SetSize0ToSizeMin(LayoutControl)
      Using m As MemoryStream = New MemoryStream
        LayoutControl.SaveLayoutToStream(m)
        Me.BLOB = m.ToArray
      End Using
      ' Only recorded here; restoring never reads it.
      Me.CountSaved_Items = LayoutControl.Items.Count
    End Sub
    Protected Overrides Sub DoComponentTo(UseComponent As cUseComponent, Component As System.ComponentModel.Component)
      Dim LayoutControl As LayoutControl = Component
      ' This is set before the BLOB check, so the customization form shows the property grid even
      ' when no layout was saved.
      LayoutControl.OptionsCustomizationForm.ShowPropertyGrid = True
      If Me.BLOB Is Nothing Then Return
      Try
        Using m As MemoryStream = New MemoryStream(Me.BLOB)
          LayoutControl.RestoreLayoutFromStream(m)
        End Using
      Catch ex As Exception
        Global.DorraLor.GlobalEvents.OnException(Component, ex)
      End Try
    End Sub
  End Class
End Namespace
