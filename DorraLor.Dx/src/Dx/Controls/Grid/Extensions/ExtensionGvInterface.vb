' Extension that returns an IRsGridView as a DevExpress GridView, or Nothing when the object is
' not a GridView, because TryCast never throws.
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Interfaces
Imports System.Runtime.CompilerServices

Namespace Dx.Controls.Grid.Extensions
    Public Module ExtensionGvInterface
#Region "IRsGridView"
        <Extension()>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Function GetView(uivm As IRsGridView) As GridView
            Return TryCast(uivm, GridView)
        End Function
#End Region


    End Module
End Namespace
