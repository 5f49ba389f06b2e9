' Generic editor control whose row type is fixed by tRow: the constructor sets RowType, and
' EditableRowTyped wraps the base class's untyped EditableRow.
Imports DorraLor.Dx.Controls.Base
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

	Public Class ucEditorBaseOft(Of tRow As XPBaseObject)
		Inherits ucEditorBase
		Public Sub New()
			RowType = GetType(tRow)
		End Sub

		Public Property EditableRowTyped As tRow
			Get
				' Nothing passes through unchanged; a row of another type makes the cast throw.
				Return CType(MyBase.EditableRow, tRow)
			End Get
			Set(Value As tRow)
				MyBase.EditableRow = Value
			End Set
		End Property
	End Class
End Namespace
