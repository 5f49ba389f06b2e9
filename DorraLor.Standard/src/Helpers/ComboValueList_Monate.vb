' Combo value list of the twelve month names, each paired with its number from 1 to 12 converted
' to ValueTyp.
Namespace Helpers
   Public Class ComboValueList_Monate
      Inherits ComboValueList
      Public Sub New(Lang As Boolean, ValueTyp As Type)
         For m = 1 To 12
            Dim v As Object = Convert.ChangeType(m, ValueTyp)
            Me.Add_CV(FktDate.Monats_Name(m, Lang), v)
         Next
      End Sub
   End Class
End Namespace
