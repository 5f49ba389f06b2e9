' Checks each row the grid view is about to commit against IValidatableObject and blocks the row
' when Validate returns any results. Rows that do not implement the interface pass unchanged. The
' messages are joined with line breaks into ErrorText, and setting Valid to False makes the view
' reject the row with that text.
Imports DevExpress.XtraGrid.Views.Grid
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.XtraGrid.Views.Base
Imports DorraLor.Extensions

Namespace Dx.Controls.Grid.Helpers
Public Class IValidatableObjectHelper

    Public WithEvents View As GridView

    Public Sub New(ByVal View As GridView)
        Me.View = View
    End Sub

    Private Sub View_ValidateRow(sender As Object, e As ValidateRowEventArgs) Handles View.ValidateRow
        mFktDirekt.TrySub(View.GridControl, Sub()
                                                Dim IValidatableObject As IValidatableObject = TryCast(e.Row, IValidatableObject)
                                                If IValidatableObject Is Nothing Then Exit Sub
                                                Dim ValidationContext As New ValidationContext(IValidatableObject)

                                                Dim ValidationResults As IEnumerable(Of ValidationResult) = IValidatableObject.Validate(ValidationContext)
                                                ' Count enumerates the results, and any result at
                                                ' all, even one without a message, makes the row
                                                ' invalid.
                                                If ValidationResults IsNot Nothing AndAlso ValidationResults.Count > 0 Then
                                                    e.ErrorText = ValidationResults.GetAllErrorMessages(False, vbCrLf)
                                                    e.Valid = False
                                                End If
                                            End Sub, True, Nothing)
    End Sub

End Class
End Namespace
