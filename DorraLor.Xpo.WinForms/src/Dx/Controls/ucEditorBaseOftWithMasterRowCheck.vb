Imports DorraLor.Dx.Controls.Base
Imports DorraLor.Interfaces
Imports DorraLor.WinFormsFw.Interfaces
Imports DevExpress.XtraEditors
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports DorraLor.Standard.ExtensionMethods
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid
Imports DorraLor.Standard
Imports System.Windows.Forms

Namespace Dx.Controls

	''' <summary>
	''' ucEditorBase, wobei der EditableRow Type bereits zur Entwurfszeit festgelegt wurde
	''' </summary>
	Public Class ucEditorBaseOftWithMasterRowCheck(Of tRow As XPBaseObject, tMasterRow As XPBaseObject)
		Inherits ucEditorBaseOft(Of tRow)

		''' <summary>
		''' bei dieser Nutzung wird erwartet, dass die MasterRow Infos von einer Liste kommt, Für Beispiel-Aufbau siehe 'ucListAndEditorBaseOfTWithTag2'
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' Passes no master row source, so InitMasterRow receives Nothing.
			Me.New(Nothing)
		End Sub

		''' <param name="ControlWithMasterRow">MasterRow Infos kommen von diesem Interface</param>
		Public Sub New(ControlWithMasterRow As IHasRowOfType)
			MyBase.New
			' The base constructor has already set RowType to tRow; tMasterRow is handed over as
			' the master type together with the source control.
			InitMasterRow(GetType(tMasterRow), ControlWithMasterRow)
		End Sub
	End Class
End Namespace
