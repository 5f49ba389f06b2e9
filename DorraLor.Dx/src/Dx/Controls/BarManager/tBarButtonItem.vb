' Adds a cancelable pre-click step to bar items and the bar manager, and registers the
' tBarButtonItem type with bar paint styles. A click on a tBarButtonItem first raises
' ItemClickBefore with an eItemClickBefore argument, and the base click runs only if no handler
' set Cancel. tBarManager does the same for every item click it raises, then raises ItemClickAfter
' with the same argument object. It also installs CBarSelectionInfo, which reports each popup
' close through the manager's ClosePopup event before the base closes it. The shared constructors
' of both classes run the same registration, and Register skips styles that already hold the
' entry.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.ViewInfo
Imports DevExpress.XtraBars.Styles
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.Utils
Namespace Dx.Controls.BarManager

    ''' <summary>
    ''' Click arguments that handlers can use to stop the click; the constructor is Friend, so only
    ''' this assembly creates them.
    ''' </summary>
    Public Class eItemClickBefore
        Inherits ItemClickEventArgs

        Friend Sub New(ByVal item As BarItem, ByVal link As BarItemLink)
            MyBase.New(item, link)
            ' Cancel starts False, so a click goes ahead unless some handler sets it.
            Cancel = False                                ' Item No Click
        End Sub

        Public Property Cancel As Boolean
    End Class ' eItemClickBefore

    Public Class tBarButtonItem : Inherits BarButtonItem
        ''' <summary>
        ''' Key under which each paint style already holds the info for the stock button item; it is
        ''' copied from there.
        ''' </summary>
        Private Const BaseBarItemName As String = "BarButtonItem"
        ''' <summary>
        ''' Name under which the copied entry is added for this item type.
        ''' </summary>
        Private Const BarItemName As String = "tBarButtonItem"

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Runs once before the type is first used, so the type is registered with the default
        ''' controller's styles before any instance exists.
        ''' </summary>
        Shared Sub New()
            Register()
        End Sub

        Public Shared Sub Register()
            Register(BarAndDockingController.Default)
        End Sub

        Public Shared Sub Register(ByVal controller As BarAndDockingController)
            Register(controller.PaintStyles)
        End Sub

        Public Shared Sub Register(ByVal styles As BarManagerPaintStyleCollection)
            tBarManager.Register(styles, BaseBarItemName, BarItemName, GetType(tBarButtonItem), GetType(BarButtonLinkViewInfo))
        End Sub

        Public Event ItemClickBefore(ByVal Sender As Object, ByVal e As eItemClickBefore)
        ''' <summary>
        ''' Handlers run before the base click; if any of them sets Cancel, MyBase.OnClick is
        ''' skipped and the base click processing for this link never happens.
        ''' </summary>
        Protected Overrides Sub OnClick(ByVal link As BarItemLink)
            Dim Args As New eItemClickBefore(Me, link)
            RaiseEvent ItemClickBefore(Me, Args)
            If Args.Cancel Then Exit Sub
            MyBase.OnClick(link)
        End Sub
    End Class

    Public Class tBarManager : Inherits DevExpress.XtraBars.BarManager
        Public Event ItemClickBefore(ByVal Sender As Object, ByVal e As eItemClickBefore)
        Public Event ItemClickAfter(ByVal Sender As Object, ByVal e As eItemClickBefore)
        Public Event ClosePopup(ByVal Sender As Object, ByVal popup As DevExpress.XtraBars.IPopup)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            MyBase.New(container)
        End Sub

        ''' <summary>
        ''' Makes the button item known to the paint styles as soon as the manager type is used,
        ''' even if tBarButtonItem has not been touched yet.
        ''' </summary>
        Shared Sub New()
            tBarButtonItem.Register()
        End Sub

        ''' <summary>
        ''' For each style, the base entry is looked up by name; styles without it are skipped, and
        ''' styles that already hold BarItemName are left alone, so repeated calls add no
        ''' duplicates. The new entry takes the link type and link painter of the base entry, plus
        ''' the given item type and link view-info type.
        ''' </summary>
        Public Shared Sub Register(ByVal styles As BarManagerPaintStyleCollection, ByVal BaseBarItemName As String,
                                   ByVal BarItemName As String, ByVal BarItemType As Type, ByVal LinkViewInfo_Type As Type)
            For Each aStyle As BarManagerPaintStyle In styles
                Dim BaseBarInfo As BarItemInfo
                BaseBarInfo = aStyle.ItemInfoCollection(BaseBarItemName)
                If Not BaseBarInfo Is Nothing Then
                    If aStyle.ItemInfoCollection(BarItemName) Is Nothing Then
                        aStyle.ItemInfoCollection.Add(New BarItemInfo(BarItemName, BarItemName, -1, BarItemType, BaseBarInfo.LinkType,
                                                                      LinkViewInfo_Type, BaseBarInfo.LinkPainter, True, False))
                    End If
                End If
            Next
        End Sub

        '= Methoden =======================================================
        '==================================================================
        Public Function Hole_Size_von_Bar(ByVal Bar As Bar) As System.Drawing.Size
            ' Passes False for ForceInitialize.
            Return GetBarSize(Bar, False)
        End Function
        '= Deklaration für BarUeberschrift ==================================
        '====================================================================
        Public Function Hole_Form() As System.Windows.Forms.Form
            ' Form may hold a control that is not itself a Form; in that case the form containing
            ' it is found through FindForm. Returns Nothing when Form is Nothing.
            Dim aForm As System.Windows.Forms.Form = TryCast(Form, System.Windows.Forms.Form)
            If aForm Is Nothing Then
                Dim mdiControl As System.Windows.Forms.Control = Form
                If Not mdiControl Is Nothing Then aForm = mdiControl.FindForm()
            End If
            Return aForm
        End Function
        '= Ermitteln der tatsächlichen Größe der Bar ========================
        '====================================================================
        Public Overloads Function GetBarSize(ByVal Bar As Bar, ByVal ForceInitialize As Boolean) As System.Drawing.Size
            Return FktBars.GetBarSize(Bar, ForceInitialize)
        End Function 'GetBarSize
        '= ItemFocused ======================================================
        '====================================================================
        Protected Overloads Overrides Sub RaiseItemClick(ByVal e As ItemClickEventArgs)
            ' A new argument object is built from the item and link in e; the original e is still
            ' what goes to the base.
            Dim Args As New eItemClickBefore(e.Item, e.Link)
            RaiseEvent ItemClickBefore(Me, Args)
            ' When cancelled, neither the base ItemClick processing nor ItemClickAfter runs.
            If Args.Cancel Then Exit Sub
            MyBase.RaiseItemClick(e)
            ' ItemClickAfter gets the same object the before-handlers saw, so it fires only for
            ' clicks that were not cancelled.
            RaiseEvent ItemClickAfter(Me, Args)
        End Sub

        '= SelectionInfo ersetzen ===========================================
        '====================================================================
        Protected Overloads Overrides Function CreateSelectionInfo() As DevExpress.XtraBars.ViewInfo.BarSelectionInfo
            ' Swapping in this selection info is what makes the ClosePopup event of this manager
            ' fire.
            Return New CBarSelectionInfo(Me)
        End Function

        Public Sub OnClosePopup(ByVal popup As DevExpress.XtraBars.IPopup)
            RaiseEvent ClosePopup(Me, popup)
        End Sub
    End Class

    ''' <summary>
    ''' Selection info that passes popup closes on to the owning tBarManager.
    ''' </summary>
    Public Class CBarSelectionInfo : Inherits BarSelectionInfo
        Public Sub New(ByVal manager As Dx.Controls.BarManager.tBarManager)
            MyBase.New(manager)
        End Sub

        Public Overrides Sub ClosePopup(ByVal popup As DevExpress.XtraBars.IPopup)
            ' The cast holds because the only constructor takes a tBarManager.
            Dim iManager As tBarManager = CType(Manager, tBarManager)
            ' The event fires before the base close runs.
            iManager.OnClosePopup(popup)
            MyBase.ClosePopup(popup)
        End Sub
    End Class
End Namespace
