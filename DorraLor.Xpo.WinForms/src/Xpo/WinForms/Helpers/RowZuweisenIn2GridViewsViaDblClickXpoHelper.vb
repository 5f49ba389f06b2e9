' Supplies the XPO-specific creation of a target row for the base helper, which assigns rows
' between two grid views by double click. CreateNewRow builds a tTarget in the session of the
' target view's XPCollection and sets the target field to the source value. It then lets
' OnAddingToTarget cancel the new row. Otherwise it adds the row to the collection and saves it at
' once.
Imports DorraLor.Dx.Controls.Grid
Imports DorraLor.Dx.Controls.Grid.Helpers
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Xpo
Imports DorraLor.Extensions

Namespace Xpo.WinForms.Helpers
    Public Class RowZuweisenIn2GridViewsViaDblClickXpoHelper(Of tSource As DevExpress.Xpo.XPBaseObject, tTarget As {DevExpress.Xpo.XPBaseObject, New})
        Inherits RowZuweisenIn2GridViewsViaDblClickBase(Of tSource, tTarget)

        Public Class AddingXpObjectEventArgs
            Inherits EventArgs

            Public ReadOnly Property SourceObject As tSource
            Public ReadOnly Property TargetObject As tTarget

            Friend Sub New(SourceObject As tSource, TargetObject As tTarget)
                Me.SourceObject = SourceObject
                Me.TargetObject = TargetObject
            End Sub

        End Class

        Public Sub New(SourceView As GridView, SourceFieldname As String,
                       TargetView As GridView, TargetFieldname As String,
                       AllowMultipleRowsWithValue As Boolean,
                       ShowMessageVorhanden As Boolean,
                       FieldnameMessageVorhanden As String)
            MyBase.New(SourceView, SourceFieldname, TargetView, TargetFieldname, AllowMultipleRowsWithValue, ShowMessageVorhanden, FieldnameMessageVorhanden)
        End Sub

        Public Overrides Function CreateNewRow(SourceRow As tSource, SourceValue As Object) As tTarget
            ' The target view's DataSource must be an XPCollection; DirectCast throws for anything
            ' else.
            Dim TargetRowsIst = DirectCast(TargetView.DataSource, XPCollection)

            ' Activator passes the session as the only constructor argument, so tTarget needs a
            ' public constructor taking a Session; the New constraint alone only guarantees a
            ' parameterless one.
            Dim RowNew = DirectCast(Activator.CreateInstance(GetType(tTarget), New Object() {TargetRowsIst.Session}), tTarget)
            Dim FieldnameTarget = MyBase.TargetFieldname
            If FieldnameTarget.EndsWith("!") Then
                FieldnameTarget.RemoveZeichenRef({"!"}, False, True)
            End If

            ' The value is assigned before the adding event, so its handlers already see it on the
            ' new object.
            RowNew.SetMemberValue(FieldnameTarget, SourceValue)

            'Can Cancel
            Dim AddingEventArgs = MyBase.OnAddingToTarget(SourceRow, RowNew, SourceValue)
            ' On cancel, the object created in the session is neither added to the collection nor
            ' saved.
            If AddingEventArgs.Cancel Then
                Return Nothing
            End If

            TargetRowsIst.Add(RowNew)
            ' Saving right after adding writes each assigned row to the database immediately.
            RowNew.Save()
            Return RowNew
        End Function

    End Class
End Namespace
