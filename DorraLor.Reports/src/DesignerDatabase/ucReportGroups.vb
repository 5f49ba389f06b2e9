' Shows report groups in a tree list, and lets reports be moved into a group by dragging them onto
' its node. When the handle is first created at runtime, the tree list's row height, drop support,
' columns and navigator buttons are set up. On the first runtime load the tree list is bound to
' the group collection, which is built lazily from the reports session. A drop assigns each
' dragged report to the group under the cursor and saves it.
Imports System.ComponentModel
Imports DevExpress.Xpo
Imports DorraLor
Imports DorraLor.Dx
Imports DorraLor.Dx.Extensions
Imports DorraLor.Extensions
Imports DorraLor.Xpo
Imports DorraLor.Xpo.Daten
Imports DevExpress.XtraTreeList.Nodes

Namespace DesignerDatabase
Public Class ucReportGroups


#Region "Declarations"

    ''' <summary>
    ''' Stays Nothing until ReportGroups is first read.
    ''' </summary>
    Private _ReportGroups As XPCollection(Of tbReportGroups) = Nothing
#End Region

#Region "Properties"

    Friend ReadOnly Property MyForm As fReportDesignerDatabase
        Get
            Return ExtensionsControl.FindFormOfT(Of fReportDesignerDatabase)(Me)
        End Get
    End Property

    ''' <summary>
    ''' These attributes keep the property out of the property grid and out of designer-generated
    ''' code.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Friend ReadOnly Property UcDesigner As UcDesigner
        Get
            Return ExtensionsControl.FindParentOfType(Of UcDesigner)(Me)
        End Get
    End Property


    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public ReadOnly Property ReportGroups As XPCollection(Of tbReportGroups)
        Get
            ' The session is fetched on every read but is used only while the collection has not
            ' been created yet.
            Dim Session = FktSession.GetSessionReports
            If _ReportGroups Is Nothing Then
                _ReportGroups = Session.CreateXpCollection(Of tbReportGroups)(True)
            End If
            Return _ReportGroups
        End Get
    End Property

    Public ReadOnly Property FocusedRow As tbReportGroups
        Get
            Return tlGroups.GetFocusedRow(Of tbReportGroups)
        End Get
    End Property
#End Region


#Region "Loading"

    Private Sub ucReportGroups_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
        Init()
    End Sub

    Private Sub Init()
        Me.InitViewAndEditors
    End Sub

    Private Sub ucReportGroups_LoadFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        ' Binding here means the collection and its session are first touched on the first runtime
        ' load.
        tlGroups.DataSource = ReportGroups
    End Sub

    Private Sub InitViewAndEditors()
        tlGroups.RowHeight = 17
        ' Drop must be enabled for the DragOver and DragDrop handlers below to receive events.
        tlGroups.AllowDrop = True

        Dim ColumnInfos = FktColumnInfoTreeList.PopulateTreeListColumnsFromColumnInfos(Of tbReportGroups)(tlGroups, Nothing, Nothing)
        With NavReportGroups
            .TxtHeader.Caption = "Gruppen"
            .Control = tlGroups
            ._Add_NavButtonAddNew("BtnAddNew", "neue Zeile erzeugen", -1, Nothing, False, DevExpress.XtraBars.BarItemPaintStyle.Standard, "", DorraLor.En.EnablenWie.HasDataSource, Nothing)
            ._Add_NavButtonDelete("BtnDeleteCurrentItem", "markierte Zeilen löschen", -1, Nothing, False, DevExpress.XtraBars.BarItemPaintStyle.Standard, "", DorraLor.En.EnablenWie.CanDeleteCurrentRow, Nothing)

        End With

    End Sub

#End Region

#Region "Treelist DragDrop"

    Private Sub EhTest()
        Dim q1 = tlGroups.AllowDrop

    End Sub

    Private Sub TreeList1_DragOver(sender As Object, e As DragEventArgs) Handles tlGroups.DragOver
        ' DragEventArgs gives screen coordinates, so they are converted to tree list client
        ' coordinates before hit testing.
        Dim Pt = tlGroups.PointToClient(New Point(e.X, e.Y))
        Dim hi = tlGroups.CalcHitInfo(Pt)
        ' Only a node accepts the drop; elsewhere Effect stays at its default and DragDrop does
        ' not fire.
        If hi.Node IsNot Nothing Then
            e.Effect = e.AllowedEffect
        End If
    End Sub

    Private Sub TreeList1_DragDrop(sender As Object, e As DragEventArgs) Handles tlGroups.DragDrop
        Dim DxArgs = DevExpress.XtraTreeList.DXDragEventArgsExtension.GetDXDragEventArgs(tlGroups, e)
        Dim targetNode As TreeListNode = DxArgs.HitInfo.Node

        If targetNode IsNot Nothing Then
            Dim Report1 As tbReports
            Dim ReportType = GetType(tbReports)
            Dim TypName = ReportType.FullName
            ' The dragged data is looked up under the full type name of tbReports, so the drag
            ' source must store it under that same format.
            Dim DraggedData = e.Data.GetData(TypName)

            Dim lstReports As List(Of tbReports) = TryCast(DraggedData, List(Of tbReports))
            ' For example, dropping two reports on the node of group X sets both reports'
            ' ReportGroup to X.
            Dim TargetGroup = CType(tlGroups.GetRow(targetNode.Id), tbReportGroups)
            If DraggedData IsNot Nothing Then
                For Each Report1 In lstReports
                    Report1.ReportGroup = TargetGroup
                    Report1.Save
                Next
                ' Focusing the target node shows the group the reports were moved into.
                tlGroups.FocusedNode = targetNode
            End If
        End If
    End Sub

#End Region
End Class
End Namespace
