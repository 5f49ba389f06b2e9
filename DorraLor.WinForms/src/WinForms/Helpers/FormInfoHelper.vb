' Holds two per-form flags, close on Escape and validate on closing, shown as an expandable
' designer property with empty summary text.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace WinForms.Helpers
<Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class FormInfoHelper

  <DefaultValue(False)>
  Property SchliessenBeiESC() As Boolean
  Public Overrides Function ToString() As String
    Return ""
  End Function
  <DefaultValue(True)>
  Property ValidateOnClosing() As Boolean

  Sub New()
    SchliessenBeiESC = False
    ValidateOnClosing = True
  End Sub


End Class
End Namespace
