' Keeps an XPO collection in step with the save timestamp held for its table. The constructor
' records the RowLastSaveDateUtc of the table-state row as a baseline. HandlerForCheck can be
' attached to any event with the EventHandler signature. On each call it re-reads the row and
' compares the value with the stored one. When they differ it calls the overridable DoReload and
' only then stores the new value.
Imports System.Windows.Forms
Imports DevExpress.Xpo
Imports DorraLor.mFktDirekt
Imports DorraLor.Xpo.Daten

Namespace Xpo.WinForms.Helpers
    Public Class CheckReloadXpCollOnEventHelper
        Private Owner As Control

        Public Property XpColl As XPBaseCollection

        Public Property TableName As String

        ''' <summary>
        ''' Die TimeStampBis von der letzten Abarbeitung
        ''' </summary>
        Public Property RowLastSaveDateUtc As Date

        Public Sub New(Owner As Control, XpColl As XPBaseCollection)
            Me.Owner = Owner
            Me.XpColl = XpColl

            Dim ClassInfo = XpColl.GetObjectClassInfo
            TableName = ClassInfo.TableName

            Dim RowTableState = TableState.GetOrCreateRowForTable(XpColl.Session, TableName)
            ' Starting from the current value means the first check reloads only after the stored
            ' timestamp has changed since construction.
            Me.RowLastSaveDateUtc = RowTableState.RowLastSaveDateUtc
        End Sub

        Public Sub HandlerForCheck(sender As Object, e As EventArgs)
            TrySub(Me.Owner,
                   Sub()
                       CheckAndDoReload()
                   End Sub,
                   True,
                   Nothing)
        End Sub

        Private Sub CheckAndDoReload()
            Dim RowTableState = TableState.GetOrCreateRowForTable(XpColl.Session, TableName)
            ' Any difference triggers a reload, including a timestamp that moved backwards.
            If RowLastSaveDateUtc <> RowTableState.RowLastSaveDateUtc Then
                DoReload()
                ' This runs only after DoReload returns, so if the reload throws, the old stamp is
                ' kept and the next check tries again.
                RowLastSaveDateUtc = RowTableState.RowLastSaveDateUtc
            End If
        End Sub

        ''' <summary>
        ''' Hier kann man in einer abgeleiteten Klasse die ReloadMethode überschreiben oder aufrufen
        ''' </summary>
        Public Overridable Sub DoReload()
            XpColl.Reload()
        End Sub

    End Class
End Namespace
