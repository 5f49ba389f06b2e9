' Stores per-user settings as TbVarsUser rows, with one row per property name. Properties on the
' runtime type call GetValue and SetValue, and CallerMemberName supplies their own name. A read
' looks up the row by name; if there is none, it falls back to the property's
' DefaultValueAttribute without writing anything. A write creates the row on first use, saves it
' at once, and raises PropertyChanged only when the row reports a changed value.
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DorraLor.Extensions
Imports DorraLor.Xpo.Daten
Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace Xpo.Helpers

    Public Class VarsUserXpo
        Implements INotifyPropertyChanged


        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        <Browsable(False)>
        Public Property Session As Session


        Sub New(Session As Session)
            Me.Session = Session
        End Sub


        Public Function GetValue(Of T)(<CallerMemberName> Optional PropertyName As String = Nothing) As T
            ' The Object result is converted to T on return, so a missing row with no default
            ' gives T's default value, for example 0 for Integer.
            Return GetValue(PropertyName)
        End Function

        Public Function GetValue(<CallerMemberName> Optional PropertyName As String = Nothing) As Object
            Dim res As Object = Nothing
            ' Nothing when the runtime type has no property of that name; pi.PropertyType then
            ' fails further down.
            Dim pi = GetPropertyInfo(PropertyName)
            Dim Var = GetRowFromDb(PropertyName)

            If Var Is Nothing Then
                'default value nur aus attribute gelesen es wird nicht in der Db gesetzt
                Dim attr = ExtensionsMemberInfos.GetFirstCustomAttribute(Of DefaultValueAttribute)(pi, True)
                If attr IsNot Nothing Then
                    res = attr.Value
                End If
            Else
                ' The row converts its stored value to the property's type.
                res = Var.GetValue(pi.PropertyType)
            End If
            Return res
        End Function

        Public Sub SetValue(Value As Object, <CallerMemberName> Optional PropertyName As String = Nothing)
            Dim pi = GetPropertyInfo(PropertyName)

            Dim Var = GetRowFromDb(PropertyName)
            If Var Is Nothing Then
                Var = New TbVarsUser(Session)
                ' The row is named with pi.Name, the same string that GetRowFromDb matches, so
                ' later reads find it.
                Var.NameVariable = pi.Name
            End If

            Dim WasChanged = Var.SetValue(pi.PropertyType, Value)
            ' Save runs even when nothing changed, so a new row is persisted on its first write.
            Var.Save()
            If WasChanged Then
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(PropertyName))
            End If
        End Sub

        Private Function GetPropertyInfo(PropertyName As String) As PropertyInfo
            Return Me.GetType().GetProperty(PropertyName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        End Function

        Private Function GetRowFromDb(PropertyName As String) As TbVarsUser
            ' Matches NameVariable by equality and returns a single row, or Nothing if there is
            ' none.
            Return Session.GetObjectByCriteria(Of TbVarsUser)(New BinaryOperator(NameOf(TbVarsUser.NameVariable), PropertyName))
        End Function

    End Class

End Namespace
