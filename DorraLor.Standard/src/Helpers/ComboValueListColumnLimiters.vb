Namespace Helpers
   Public Class ComboValueListColumnLimiters
      Inherits ComboValueList

      Public Sub New()

         ' Each CSV separator is used as both the displayed text and the value.
         For Each Trenner In Co.Std_SeparatorCsv
            Me.Add_CV(Trenner, Trenner)
         Next

      End Sub

      ''' <summary>
      ''' Holt dem eigentlichen Limiter mit TAB, wenn nötig 
      ''' </summary>
      ''' <param name="CV"></param>
      ''' <returns></returns>
      Public Shared Function GetRealLimiter(CV As ComboValue) As String
         ' Only the displayed text is used. It is passed through Co.ReplaceTabulator.
         Return Co.ReplaceTabulator(CV.Text)
      End Function

   End Class
End Namespace
