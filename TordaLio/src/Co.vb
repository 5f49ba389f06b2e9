''' <summary>
''' Shared constants; StartIndexIds is the first id used when result packages are renumbered.
''' </summary>
Friend Class Co

  Friend Const ProduktCode As Integer = 32537
  Friend Const RoundDigits As Integer = 6
  Friend Const StartIndexIds As Integer = 1

End Class
