' Lets the user pick materials from the database library and adds them to the project's material
' list shown in a grid. EhFromDb runs DoFromDb through the owner control's TrySub. DoFromDb calls
' FktAllg.DoCheckWeiterMoeglich and then opens a modal multi-select dialog over the session's
' MaterialDb rows. The dialog's ClickedUebernommen event reaches EhClickedUebernommen, which adds
' each material whose key is new and reports the others. The grid view, project and session are
' set in the constructor and shared by all these steps.
Imports CutOptiOnlineObjects
Imports DevExpress.Xpo
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor
Imports DorraLor.Dx.Forms
Imports DorraLor.Extensions
Imports PriviNixDatabase.CutOptiData

Namespace Helpers
    Public Class MaterialFromDatabaseHelper

        ''' <summary>
        ''' Derived from the grid view on each access and used as the parent for the dialog and the
        ''' message box, so it only works once the constructor has set GridView.
        ''' </summary>
        Private ReadOnly Property Owner As Control
            Get
                Return GridView.GridControl
            End Get
        End Property

        Private GridView As GridView
        Private OptiOnlineProject As OptiOnlineProject
        Private SessionData As Session

        Public Sub New(GridView As GridView, OptiOnlineProject As OptiOnlineProject, SessionData As Session)
            Me.GridView = GridView
            Me.OptiOnlineProject = OptiOnlineProject
            Me.SessionData = SessionData

        End Sub

        Public Sub EhFromDb(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Owner.TrySub(Sub() DoFromDb(), True, Nothing)
        End Sub


        Public Sub DoFromDb()
            FktAllg.DoCheckWeiterMoeglich(Owner, OptiOnlineProject)

            Using Dlg As New GetSelectedRowsForm
                Dlg.ArgsIn.TypeOfRow = GetType(MaterialDb)
                Dlg.ArgsIn.DataSource = SessionData.CreateXpCollection(Of MaterialDb)(False)
                Dlg.ArgsIn.TextHeader = "Materialien aus Bibliothek"
                Dlg.ArgsIn.MultiSelect = True
                AddHandler Dlg.ClickedUebernommen, AddressOf EhClickedUebernommen
                Dlg.ShowDialog(Owner)
            End Using
        End Sub

        Private Sub EhClickedUebernommen(sender As Object, e As GetSelectedRowsForm.ClickedUebernommenEventArgs)
            ' An empty selection leaves the project untouched, including the OnlyOneMaterialUse
            ' flag set below.
            If e.Rows.Count = 0 Then Exit Sub

            OptiOnlineProject.Source.OnlyOneMaterialUse = False

            Dim Materials As OptiOnlineMaterialLst = OptiOnlineProject.Source.Materials
            Dim BereitsVorhanden As New List(Of MaterialDb)

            GridView.BeginDataUpdate()
            Try
                For Each Row In e.Rows
                    Dim MaterialDb As MaterialDb = DirectCast(Row, MaterialDb)

                    ' The lookup runs against the live list, so a key picked twice in one
                    ' selection is added once and then reported as already present. For example,
                    ' with A already present, the selection A, B, B adds one B and reports A and
                    ' B.
                    Dim Material As OptiOnlineMaterial = (From x In Materials
                               Where x.Key = MaterialDb.MaterialKey).FirstOrDefault
                    If Material Is Nothing Then
                        Dim NewMaterial As New OptiOnlineMaterial With {
                                .Key = MaterialDb.MaterialKey,
                                .Dimension = MaterialDb.Dimension,
                                .CutWidth = MaterialDb.CutWidth
                            }
                        Materials.Add(NewMaterial)
                    Else
                        BereitsVorhanden.Add(MaterialDb)
                    End If
                Next

            Catch ex As Exception
                Throw
            Finally
                ' Ends the data update in Finally so the grid is released even if a row fails the
                ' cast; the Catch only rethrows.
                GridView.EndDataUpdate()
            End Try

            If BereitsVorhanden.Count > 0 Then
                Dim Msg As String
                Msg = String.Format("Folgende Materialien waren bereits vorhanden.{0}", X2(vbCrLf))
                Msg &= BereitsVorhanden.ToStringMatch(vbCrLf, Function(x) String.Format("'{0}'", x.MaterialKey))
                mFktDirekt.MsgDX(Owner, Msg, MessageBoxIcon.Exclamation, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            End If


        End Sub


    End Class
End Namespace
