' Saves an XPO object on each property change, skipping changes during loading, other change
' reasons, and changes raised by its own Save.
Imports System
Imports DevExpress.Xpo
Imports DorraLor.En

Namespace Xpo.Helpers
Public Class AutoSaveOnPropertyChangedHelper

  Public WithEvents XpObj As XPBaseObject
  Private IsSaving As Boolean = False

  Public Sub New(XpObj As XPBaseObject)
    Me.XpObj = XpObj
  End Sub

  Private Sub XPBaseObject_Changed(sender As Object, e As ObjectChangeEventArgs) Handles XpObj.Changed
    If XpObj.IsLoading Then Exit Sub
    If IsSaving Then Exit Sub

    Select Case e.Reason
      Case ObjectChangeReason.PropertyChanged
      Case Else
        Exit Sub
    End Select

    ' Guards against recursion from Save; Finally clears it even when Save throws.
    IsSaving = True
    Try
      XpObj.Save()
    Catch ex As Exception
      Throw
    Finally
      IsSaving = False
    End Try
  End Sub

End Class
End Namespace
