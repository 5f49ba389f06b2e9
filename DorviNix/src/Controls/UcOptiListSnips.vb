' Shows the snips of a Package in a grid. The grid's columns are built once, when the control's
' handle is first created at runtime. Each refresh wraps the current Package in a new
' GuillotineSnipWrapperList and binds it through BindingSource1. Assigning a different Package
' only bumps CurrentPaintState; the list itself is rebuilt in DoRefreshReal.
Imports DorraLor.Dx
Imports DorraLor.Dx.Controls.DatenObjekte
Imports DorraLor.Extensions
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports PriviNixDatabase.DbFunctions
Imports PriviNixDatabase.Enums.OptiObjects
Imports DorviNix.Wrapper
Imports RensaBex.OptiObjects
Imports RensaBex.Interfaces
Imports DorviNix.Controls.Info
Imports DorraLor.Dx.FktColumnInfoGridView
Imports DorraLor.Standard.Std.Interfaces
Imports DorraLor.Dx.Controls.Common
Imports DorraLor.Dx.User_SettingsDx
Imports RensaBex
Imports DorraLor.Dx.Components
Imports DevExpress.XtraGrid.Views.Grid


Namespace Controls
Public Class UcOptiListSnips
    Inherits DorviNix.Controls.Base.UcBaseProject

    Private _Package As Package

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Package As Package
        Get
            Return _Package
        End Get
        Set(value As Package)
            ' Reassigning the same instance returns early, so CurrentPaintState is not bumped.
            If _Package Is value Then Return
            _Package = value
            CurrentPaintState += 1
        End Set
    End Property


    Private Function GetSnips() As GuillotineSnipWrapperList
        ' A fresh wrapper list is built on every call, so nothing is cached between refreshes.
        Return New GuillotineSnipWrapperList(Package)
    End Function


    Private Sub Me_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles MyBase.HandleCreatingFirstRuntime
        InitView()
    End Sub

    Private Sub InitView()
        Dim columnInfos = PopulateGridColumnsFromColumnInfos(Of GuillotineSnipWrapper)(GvResultDetailSnips, Nothing, Nothing)

        With GvResultDetailSnips
            .Init_Allow(False, False, NewItemRowPosition.None, True, False)
        End With
        NavResultDetailSnips.Control = GvResultDetailSnips
    End Sub


    Protected Overrides Sub DoRefreshReal()
        MyBase.DoRefreshReal()
        ' Runs after the base refresh and replaces whatever list was bound before.
        BindingSource1.DataSource = GetSnips()
    End Sub

End Class
End Namespace
