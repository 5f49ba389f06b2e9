' Extracts the XPO collection behind a grid or control data source, whether bound directly or
' through a BindingSource.
Imports DevExpress.Xpo

Namespace Fkt.Db
Public Module mFktDb
    Public Function Hole_XPBaseCollection_Aus_Datasource(DataSource As Object) As XPBaseCollection
        If DataSource Is Nothing Then Return Nothing
        Dim TP As Type = DataSource.GetType
        ' Cases are checked in order and the first true one wins. Null or any other type gives
        ' Nothing.
        Select Case True
            Case GetType(XPBaseCollection).IsAssignableFrom(TP)
                Return DataSource
            Case (GetType(BindingSource).IsAssignableFrom(TP))
                Dim Source As BindingSource = DataSource
                ' Only one BindingSource level is unwrapped.
                Return Source.DataSource
            Case Else
                Return Nothing
        End Select

    End Function


End Module


End Namespace
