Namespace WinForms.Controls
Partial Class ucPropertyGridSave
End Class

End Namespace
