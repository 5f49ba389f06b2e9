' Registers extra items in the report designer's toolbox. The overloads taking
' DesignerLoadedEventArgs fetch the IToolboxService from the designer host and then either pass it
' on to the overload taking the service or add the item themselves. Each item is built by
' GetToolBoxItemInfoForTyp or taken from a loaded DLL, and is converted with ToToolboxItem. Custom
' components and the items from GlobalSettings.Dlls go into the toolbox's first category, while
' the DevExpress data sources go into a fixed "DataSources" category.
Imports System.Drawing.Design
Imports DevExpress.DataAccess.Excel
Imports DevExpress.DataAccess.Json
Imports DevExpress.DataAccess.ObjectBinding
Imports DevExpress.XtraReports.UserDesigner
Imports DevExpress.DataAccess.DataFederation

Namespace Fkt.ToolBox
Public Module mFktToolBox


    Public Sub Erzeuge_ToolBoxControls_MailMergeLabel(e As DesignerLoadedEventArgs)
        ' MailMergeLabel 
        Dim toolBoxService = CType(e.DesignerHost.GetService(GetType(IToolboxService)), IToolboxService)
        Erzeuge_ToolBoxControls_MailMergeLabel(toolBoxService)
    End Sub
    Public Sub Erzeuge_ToolBoxControls_MailMergeLabel(ToolboxService As IToolboxService)
        ' CategoryNames(0) targets the first existing category, so the toolbox needs at least one
        ' category before this runs.
        Dim tbCat = ToolboxService.CategoryNames(0)
        Dim ToolBoxInfo = Assemblies.mFktAssemblies.GetToolBoxItemInfoForTyp(Of Components.MailMergeLabel)()
        ToolboxService.AddToolboxItem(ToolBoxInfo.ToToolboxItem, tbCat)
    End Sub

    Public Sub Erzeuge_ToolBoxControls_ApplicationSqlDataSource(e As DesignerLoadedEventArgs)
        ' ApplicationSqlDataSource 
        Dim toolBoxService = CType(e.DesignerHost.GetService(GetType(IToolboxService)), IToolboxService)
        Erzeuge_ToolBoxControls_ApplicationSqlDataSource(toolBoxService)
    End Sub
    Public Sub Erzeuge_ToolBoxControls_ApplicationSqlDataSource(ToolboxService As IToolboxService)
        Dim tbCat = ToolboxService.CategoryNames(0)
        Dim ToolBoxInfo = Assemblies.mFktAssemblies.GetToolBoxItemInfoForTyp(Of Components.ApplicationSqlDataSource)()
        ToolboxService.AddToolboxItem(ToolBoxInfo.ToToolboxItem, tbCat)
    End Sub


    Public Sub Erzeuge_ToolBoxControls_DatabaseSubreport(e As DesignerLoadedEventArgs)

        ' DatabaseSubreport sichtbar machen
        Dim toolBoxService = CType(e.DesignerHost.GetService(GetType(IToolboxService)), IToolboxService)
        Dim tbCat = toolBoxService.CategoryNames(0)
        Dim ToolBoxInfo = Assemblies.mFktAssemblies.GetToolBoxItemInfoForTyp(Of Components.DatabaseSubreport)()
        toolBoxService.AddToolboxItem(ToolBoxInfo.ToToolboxItem, tbCat)
    End Sub


    Public Sub Erzeuge_ToolBoxControls_Aus_DLLs(e As DesignerLoadedEventArgs)
        Dim toolBoxService = CType(e.DesignerHost.GetService(GetType(IToolboxService)), IToolboxService)
        Dim tbCat = toolBoxService.CategoryNames(0)

        ' Every toolbox info of every entry in GlobalSettings.Dlls is added to the same first
        ' category, in list order.
        For Each Dll In GlobalSettings.Dlls
            For Each ToolBoxInfo In Dll.ToolboxInfos
                Dim toolItem = ToolBoxInfo.ToToolboxItem
                toolBoxService.AddToolboxItem(toolItem, tbCat)
            Next

        Next

    End Sub

    ''' <summary>
    ''' Finds an already loaded assembly by comparing only the file name part of its location with
    ''' that of FullFileName, so a DLL with the same name from another folder also matches; returns
    ''' Nothing when none matches.
    ''' </summary>
    Private Function HoleAssemblyFuerName(AssLoaded As List(Of Reflection.Assembly), FullFileName As String) As Reflection.Assembly
        Dim vergl = IO.Path.GetFileName(FullFileName)
        For Each [assembly] In AssLoaded
            ' Dynamic assemblies have no file location, and reading Location on them throws, so
            ' they are skipped.
            If [assembly].IsDynamic Then Continue For
            Dim loc = [assembly].Location
            Dim name = IO.Path.GetFileName(loc)
            If name = vergl Then
                Return [assembly]
            End If
        Next
        Return Nothing
    End Function


    Public Sub Erzeuge_ToolBoxControls_DxDataSources(e As DesignerLoadedEventArgs)
        Dim toolBoxService = CType(e.DesignerHost.GetService(GetType(IToolboxService)), IToolboxService)
        Erzeuge_ToolBoxControls_DxDataSources(toolBoxService)
    End Sub

    Public Sub Erzeuge_ToolBoxControls_DxDataSources(ToolboxService As IToolboxService)
        ' Unlike the other registrations, these items go into a named category rather than the
        ' first existing one.
        Dim tbCat = "DataSources"

        Dim ToolBoxInfo = Assemblies.mFktAssemblies.GetToolBoxItemInfoForTyp(Of ObjectDataSource)()
        ToolboxService.AddToolboxItem(ToolBoxInfo.ToToolboxItem, tbCat)
        ToolBoxInfo = Assemblies.mFktAssemblies.GetToolBoxItemInfoForTyp(Of ExcelDataSource)()
        ToolboxService.AddToolboxItem(ToolBoxInfo.ToToolboxItem, tbCat)
        ToolBoxInfo = Assemblies.mFktAssemblies.GetToolBoxItemInfoForTyp(Of DevExpress.Xpo.XpoDataSource)()
        ToolboxService.AddToolboxItem(ToolBoxInfo.ToToolboxItem, tbCat)
        ToolBoxInfo = Assemblies.mFktAssemblies.GetToolBoxItemInfoForTyp(Of JsonDataSource)()
        ToolboxService.AddToolboxItem(ToolBoxInfo.ToToolboxItem, tbCat)
        ToolBoxInfo = Assemblies.mFktAssemblies.GetToolBoxItemInfoForTyp(Of FederationDataSource)()
        ToolboxService.AddToolboxItem(ToolBoxInfo.ToToolboxItem, tbCat)
    End Sub
End Module
End Namespace
