Imports System.Runtime.CompilerServices
Imports DevExpress.XtraEditors

Namespace Extensions

Public Module ExtensionsLayoutControlHilfen
  ''' <summary>
  ''' The editors (BaseEdit controls) of the layout items, in the items' order; items holding no
  ''' BaseEdit are left out.
  ''' </summary>
  <Extension()>
  Public Function GetBaseEdits(Items As IEnumerable(Of Dx.FktColumnInfoLayoutControl.LayoutControlItemColumnInfo)) As List(Of BaseEdit)
    Return Items.Select(Function(x) TryCast(x.LayoutControlItem.Control, BaseEdit)).Where(Function(x) x IsNot Nothing).ToList()
  End Function
End Module
End Namespace
