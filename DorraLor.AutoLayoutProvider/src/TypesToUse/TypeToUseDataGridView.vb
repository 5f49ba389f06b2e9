' Registers DataGridView, including derived grids, as a layout kind whose state
' PropsToSaveDataGridView stores and whose handling is a new cUseComponentDataGridView.
Imports DorraLor.AutoLayoutProvider.Helpers

Namespace TypesToUse
    Public Class TypeToUseDataGridView
        Inherits TypeToUse

        Public Overrides Function GetUseComponent() As cUseComponent
            ' A new instance is created on every call.
            Return New cUseComponentDataGridView
        End Function

        Public Overrides ReadOnly Property TypeComponente() As Type
            Get
                Return GetType(Windows.Forms.DataGridView)
            End Get
        End Property

        Public Overrides ReadOnly Property TypePropsToSave() As Type
            Get
                Return GetType(Infos.PropsToSaveDataGridView)
            End Get
        End Property

    End Class
End Namespace
