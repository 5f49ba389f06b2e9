''' <summary>
''' Holds the group-name constant that matches the GroupName given in the BasisData attributes of
''' the record classes.
''' </summary>
Public Class BasisDataConstants
  Public Const BasisDataGroupBasisdata = "Basisdaten"
End Class
