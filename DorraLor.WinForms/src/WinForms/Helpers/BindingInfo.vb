' Describes one data binding by property name, update mode and format string; the two-argument
' constructor leaves the format string empty.
Imports System.Windows.Forms

Namespace WinForms.Helpers
Public Class BindingInfo
    Property PropertyName As String
    Property DataSourceUpdateMode As DataSourceUpdateMode
    Property FormatString As String = ""

    Public Sub New(PropertyName As String, DataSourceUpdateMode As System.Windows.Forms.DataSourceUpdateMode)
        Me.New(PropertyName, DataSourceUpdateMode, "")
    End Sub
    Public Sub New(PropertyName As String, DataSourceUpdateMode As System.Windows.Forms.DataSourceUpdateMode, FormatString As String)
        MyBase.New()
        Me.PropertyName = PropertyName
        Me.FormatString = FormatString
        Me.DataSourceUpdateMode = DataSourceUpdateMode
    End Sub

End Class
End Namespace
