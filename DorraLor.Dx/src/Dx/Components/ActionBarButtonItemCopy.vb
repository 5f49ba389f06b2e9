' Provides a "Kopieren" toolbar button whose action either runs a handler supplied by the caller
' or, if there is none, copies the focused row of a DevExpress GridView passed in as the data
' component. Each run first clears RowOriginal and RowCopy and then does its work through
' mFktDirekt.TrySub. Only the GridView path fills them: RowOriginal gets the focused row and
' RowCopy gets the result of CopyFocusedRow.
Imports System.ComponentModel

Imports DorraLor.Actions
Imports DorraLor.Extensions
Imports DorraLor.My

Namespace Dx.Components
Public Class ActionBarButtonItemCopy
    Inherits ActionBarButtonItem

    Public Sub New(DataComponent As Component, Name As String, Optional ActionHandler As System.Action = Nothing)
        MyBase.New(Name, "Kopieren", New Action(DataComponent, ActionHandler), My.Resources.Resources.IcoCopy_11.ToBitmap)
    End Sub


    Public Class Action
        Inherits ActionBase

        Public RowOriginal As Object
        Public RowCopy As Object
        Private Property DataComponent As Component

        Private ActionHandler As System.Action

        Public Sub New(DataComponent As Component)
            Me.DataComponent = DataComponent
        End Sub
        Public Sub New(DataComponent As Component, ActionHandler As System.Action)
            Me.New(DataComponent)
            Me.ActionHandler = ActionHandler
        End Sub

        Protected Overrides Sub DoActionIntern(Owner As Object, Parameters As ActionParameters)
            ' Both fields are cleared before every run, so they stay Nothing after a run that uses
            ' the handler or finds no GridView.
            RowOriginal = Nothing
            RowCopy = Nothing
            mFktDirekt.TrySub(Nothing, AddressOf DoActionIntern0, True, Nothing)
        End Sub

        Private Sub DoActionIntern0()
            If ActionHandler Is Nothing = True Then
                ' Select Case True runs the checks until one returns True; Check_GridView is the
                ' only one, and its result is not used any further.
                Select Case True
                    Case Check_GridView()
                End Select
            Else
                ActionHandler.Invoke()
            End If
        End Sub

#Region "Check GridView"
        Private Function Check_GridView() As Boolean
            Dim GridView As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(Me.DataComponent, DevExpress.XtraGrid.Views.Grid.GridView)
            If GridView Is Nothing = True Then
                Return False
            Else
                Me.RowOriginal = GridView.GetFocusedRow
                Me.RowCopy = GridView.CopyFocusedRow(Nothing)

                Return True
            End If
        End Function
#End Region
    End Class
End Class
End Namespace
