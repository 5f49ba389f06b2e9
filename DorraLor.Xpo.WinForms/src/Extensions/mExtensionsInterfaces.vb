' Finds the nearest control that implements IHasRowOfType and whose RowTypes contains a given
' type. It walks up the parents through Control's non-public ParentInternal property, read by
' reflection. The second variant falls back to a depth-first search of the child controls of C and
' its ancestors. Controls on the parent chain are skipped in that search.
Imports System.Reflection
Imports DorraLor.Interfaces
Imports DorraLor.WinForms.Helpers

Namespace Extensions
Public Module mExtensionsInterfaces

    <Runtime.CompilerServices.Extension>
    Public Function FindParentWithInterfaceIHasRowOfType(C As Control, Type As Type, Optional AuchSelbstMoeglich As Boolean = False) As IHasRowOfType
        Dim GetProp As PropertyInfo = GetType(Control).GetProperty("ParentInternal", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim X As Control = C
        ' By default the walk starts at the parent, so C itself is skipped. When
        ' AuchSelbstMoeglich is True, C is tested first.
        If AuchSelbstMoeglich = False Then X = GetProp.GetValue(X)
        While X IsNot Nothing AndAlso Not HatIHasRowOfType(X, Type)
            X = GetProp.GetValue(X)
        End While
        ' This is Nothing when the top of the chain is reached without a match.
        Return X
    End Function
    <Runtime.CompilerServices.Extension>
    Public Function FindParentWithInterfaceIHasRowOfTypeMitSubControls(C As Control, Type As Type) As IHasRowOfType
        Dim GetProp As PropertyInfo = GetType(Control).GetProperty("ParentInternal", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim X As Control = C
        'Stack der Example
        Dim ParentChain As New Stack(Of Control)({C}) 'Stack For Searching Userdefinierten Control
        While X IsNot Nothing
            ' C is never tested here. It also sits in ParentChain for the fallback, so C itself is
            ' never returned.
            If Not X Is C Then
                If HatIHasRowOfType(X, Type) Then Return X
                ParentChain.Push(X)
            End If
            X = GetProp.GetValue(X)
        End While


        Return CheckUserControl(ParentChain.ToArray, Type)
    End Function

    Private Function CheckUserControl(ControlLst As IEnumerable(Of Control), Type As Type) As IHasRowOfType
        Dim ToSearch As New Stack(Of Control)(ControlLst) 'Stack For Searching Userdefinierten Control
        ' The chain controls were already tested while walking up. They are excluded from
        ' matching, but their children are still explored.
        Dim ParentChain As New Stack(Of Control)(ControlLst)

        Dim CheckedControls As New Stack(Of Control)
        Dim ctrl As Control
        While ToSearch.Count > 0

            'One Not System Control
            ctrl = ToSearch.Pop

            ' An ancestor's Controls includes the chain member just below it, which was already
            ' popped. This check stops that subtree from being walked twice.
            If Not CheckedControls.Contains(ctrl) Then
                CheckedControls.Push(ctrl)
                If Not ParentChain.Contains(ctrl) Then
                    If HatIHasRowOfType(ctrl, Type) Then Return ctrl
                End If
                For Each c As Control In ctrl.Controls
                    ToSearch.Push(c)
                Next
            End If
        End While
        Return Nothing

    End Function

    Private Function HatIHasRowOfType(C As Control, Type As Type) As Boolean
        If Not C Is Nothing Then
            Dim ITypLookInterfaces As Type = GetType(IHasRowOfType)
            For Each T As Type In C.GetType.GetInterfaces()
                If ITypLookInterfaces Is T Then
                    Dim ISearch As IHasRowOfType = C
                    If ISearch.RowTypes.Contains(Type) Then Return True
                End If
            Next

        End If
        Return False
    End Function

End Module
End Namespace
