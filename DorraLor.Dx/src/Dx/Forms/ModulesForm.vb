' Fills an accordion with groups and their modules from the form's input parameters on the first
' runtime load. When a module item is clicked, it loads that module into ModuleContainer1, either
' asynchronously or not according to LoadModulesAsync.
Imports DorraLor.Helpers
Imports DevExpress.XtraBars.FluentDesignSystem
Imports DevExpress.XtraBars.Navigation
Imports DorraLor.Extensions

Namespace Dx.Forms
Public Class ModulesForm


    Public Class ParameterIn

        Sub New()

        End Sub

        ''' <summary>
        ''' Chooses between LoadModulAsync and LoadModul in the click handler.
        ''' </summary>
        Public Property LoadModulesAsync As Boolean = True

        Private _ModulGroupInfos As DorraLor.Helpers.ModulGroupInfoLst
        ''' <summary>
        ''' The getter creates an empty list on demand, so it never returns Nothing, even after
        ''' Nothing has been assigned.
        ''' </summary>
        Public Property ModulGroupInfos() As DorraLor.Helpers.ModulGroupInfoLst
            Get
                If _ModulGroupInfos Is Nothing Then _ModulGroupInfos = New DorraLor.Helpers.ModulGroupInfoLst
                Return _ModulGroupInfos
            End Get
            Set(ByVal value As DorraLor.Helpers.ModulGroupInfoLst)
                _ModulGroupInfos = value
            End Set
        End Property
    End Class

    Private Sub ModulesForm_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        mFktDirekt.TrySub(Me, Sub() DoLoad(), True, Nothing)


    End Sub

    Private Sub DoLoad()

        ' Clearing first means a repeated call rebuilds the tree instead of appending duplicate
        ' groups.
        AccordionControl1.Elements.Clear()
        For Each groupInfo In ArgsIn.ModulGroupInfos
            Dim groupElement As New AccordionControlElement
            With groupElement
                .Name = groupInfo.Name
                .Text = groupInfo.ItemInfo.Text
                .Hint = groupInfo.ItemInfo.Tooltip
                .Expanded = groupInfo.Expanded
                .ImageOptions.Image = groupInfo.ItemInfo.Image
            End With
            AccordionControl1.Elements.Add(groupElement)
            For Each moduleInfo In groupInfo.ModulInfos
                Dim moduleElement As New AccordionControlElement
                With moduleElement
                    .Name = moduleInfo.Name
                    .Text = moduleInfo.ItemInfo.Text
                    .Hint = moduleInfo.ItemInfo.Tooltip
                    ' The click handler reads this ModulInfo back from Tag; group elements get no
                    ' Tag, so clicks on them are ignored.
                    .Tag = moduleInfo
                    .ImageOptions.Image = moduleInfo.ItemInfo.Image
                    .Style = ElementStyle.Item
                End With
                groupElement.Elements.Add(moduleElement)
            Next
        Next
    End Sub


    Private Async Sub AccordionControl1_ElementClick(sender As Object, e As ElementClickEventArgs) Handles AccordionControl1.ElementClick
        Dim moduleInfo = TryCast(e.Element.Tag, DorraLor.Helpers.ModulInfo)
        If moduleInfo Is Nothing Then Return
        ' As an Async Sub handler, this returns to the UI at the Await, so another click can start
        ' a second load before the first finishes.
        If ArgsIn.LoadModulesAsync Then
            Await ModuleContainer1.LoadModulAsync(moduleInfo)
        Else
            ModuleContainer1.LoadModul(moduleInfo)
        End If
    End Sub




End Class
End Namespace
