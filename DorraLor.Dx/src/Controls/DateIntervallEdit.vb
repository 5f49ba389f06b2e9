' Implements a lookup editor for choosing a kind of date interval from FktDate.DateIntervall while
' keeping a current from/to range in CurrentVonBis. When the handle is created outside the
' designer, it builds a popup menu of ready-made ranges, fills the lookup list and selects the
' month interval. Changing the interval realigns the range around its current start. The Down and
' Up buttons move the range back or forward by one interval, and menu items assign their own range
' directly. Each assignment of a different range raises ChangedCurrentVonBis.
Imports System.ComponentModel
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports System.Drawing.Design
Imports DevExpress.XtraEditors.Repository
Imports DorraLor.Helpers
Imports DorraLor.Extensions
Imports DorraLor.Interfaces
Imports DorraLor.En

Namespace Controls

<DefaultEvent(NameOf(DateIntervallEdit.ChangedCurrentVonBis))> Public Class DateIntervallEdit
    Inherits LookUpEdit

    ''' <summary>
    ''' Registers the editor before any instance exists, so the base editor can find
    ''' RepositoryItemDateIntervallEdit through the EditorTypeName.
    ''' </summary>
    Shared Sub New()
        RepositoryItemDateIntervallEdit.RegisterDateIntervallEdit()
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public Shadows ReadOnly Property Properties() As RepositoryItemDateIntervallEdit
        Get
            ' The base creates its repository item from the registration for EditorTypeName, so
            ' this cast yields the derived item type.
            Return TryCast(MyBase.Properties, RepositoryItemDateIntervallEdit)
        End Get
    End Property


    ''' <summary>
    ''' This must equal RepositoryItemDateIntervallEdit.CustomEditName, or the registration lookup
    ''' would not match.
    ''' </summary>
    Public Overrides ReadOnly Property EditorTypeName() As String
        Get
            Return "DateIntervallEdit"
        End Get
    End Property

#Region "EventHandler"
    Private Sub DateIntervallEdit_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated

        ' In the designer no menu, list or range is built.
        If Me.IsDesignerHosted Then Exit Sub

        ' Combo must fill the lookup list before the interval is set, so that Monat exists as a
        ' value. With no range yet, setting the interval anchors the first range on Now.
        BuildPopupIntervalle()
        Combo()
        CurrentIntervall = FktDate.DateIntervall.Monat

    End Sub
#End Region

    Public Sub Combo()
        ' The list is filled from the enum's values, the _nicht_definiert placeholder is removed,
        ' and the list is bound to Properties.
        Dim CValues As New ComboValueList_Enum(Of FktDate.DateIntervall)(True, TypEnumInLookUp.Standard)
        CValues.Remove_Values(FktDate.DateIntervall._nicht_definiert)
        CValues.To_RepositoryItemLookUpEdit(Properties, DevExpress.Utils.DefaultBoolean.False)
    End Sub

    Private _CurrentVonBis As Helpers.Date.DateVonBis

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property CurrentVonBis() As Helpers.Date.DateVonBis
        Get
            Return Me._CurrentVonBis
        End Get
        Set(ByVal Value As Helpers.Date.DateVonBis)
            ' Object.Equals is used here, so assigning the same instance again, or Nothing again,
            ' raises no event.
            If Equals(Me._CurrentVonBis, Value) Then Exit Property

            Me._CurrentVonBis = Value
            OnChangedVonBis()
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property CurrentIntervall() As FktDate.DateIntervall
        Get
            Return EditValue
        End Get
        Set(ByVal Value As FktDate.DateIntervall)
            ' Assigning EditValue also fires EditValueChanged, whose handler calls
            ' DoSetCurrentIntervall as well.
            If Me.CurrentIntervall = Value Then Exit Property
            EditValue = Value

            DoSetCurrentIntervall()
        End Set
    End Property

    Private WithEvents PopupMenu As DXPopupMenu


    Public Event ChangedCurrentVonBis(ByVal Sender As DateIntervallEdit, ByVal e As EventArgs)
    ''' <summary>
    ''' Catches interval changes made directly by the user in the lookup as well as through
    ''' CurrentIntervall.
    ''' </summary>
    Private Sub DateIntervallEdit_EditValueChanged(sender As Object, e As EventArgs) Handles Me.EditValueChanged
        If Me.IsDesignerHosted Then Exit Sub

        DoSetCurrentIntervall()

    End Sub

    ''' <summary>
    ''' Carries a candidate range with cancellation support inherited from CancelEventArgs.
    ''' </summary>
    Public Class BeforeChangeRelativEventArgs

        Inherits CancelEventArgs

        Public Property VonBis() As Helpers.Date.DateVonBis
        Public Sub New(ByVal VonBis As Helpers.Date.DateVonBis)
            Me.VonBis = VonBis
        End Sub
    End Class

    Private Sub DateIntervallEdit_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles Me.ButtonClick
        Me.TrySub(Sub() DoButtonClick(e), True, Nothing)
    End Sub

    Private Sub DoButtonClick(e As ButtonPressedEventArgs)
        ' Down steps to the previous interval and Up to the next one. DropDown opens the range
        ' menu with its top-left corner at the control's bottom edge.
        Select Case e.Button.Kind

            Case DevExpress.XtraEditors.Controls.ButtonPredefines.Down
                DoRelativ(FktDate.Richtung.was_ist_vorher)

            Case DevExpress.XtraEditors.Controls.ButtonPredefines.Up
                DoRelativ(FktDate.Richtung.was_ist_nachher)

            Case DevExpress.XtraEditors.Controls.ButtonPredefines.DropDown
                PopupMenu.ShowPopup(Me, New Point(0, Me.Height))
        End Select

    End Sub

    Private Sub DoRelativ(ByVal Richtung As FktDate.Richtung)
        ' Stepping forward starts from the inclusive end of the range, and stepping backward
        ' starts from its start. The step is one unit of the selected interval.
        Dim Ref As Date = IIf(Richtung = FktDate.Richtung.was_ist_nachher, CurrentVonBis.BisIncl, CurrentVonBis.Von)
        CurrentVonBis = FktDate.Hole_Next_Datum_Fuer_Intervall(Ref, Richtung, CurrentIntervall, 1)
    End Sub

    Private Sub PopupMenu_ItemClick(sender As Object, e As DXMenuItemEventArgs) Handles PopupMenu.ItemClick
        TrySub(Sub() DoPopupMenuItemClick(e), True, Nothing)

    End Sub

    Private Sub DoSetCurrentIntervall()
        ' Without a current range, Now is the anchor. Otherwise the existing start is kept, so
        ' switching interval types stays near the range already shown.
        Dim Von As Date = Now
        If CurrentVonBis IsNot Nothing Then
            Von = CurrentVonBis.Von
        End If
        CurrentVonBis = FktDate.Erster_Letzter_Tag_Datum(Von, CurrentIntervall)
    End Sub

    Private Sub DoPopupMenuItemClick(ByVal e As DXMenuItemEventArgs)
        ' Only menu items implementing IDateVonBis carry a range. Clicks on any other item change
        ' nothing.
        Dim MI As IDateVonBis = TryCast(e.Item, IDateVonBis)
        If MI IsNot Nothing Then
            CurrentVonBis = MI.VonBis
        End If
    End Sub

    Public Sub OnChangedVonBis()
        RaiseEvent ChangedCurrentVonBis(Me, EventArgs.Empty)

    End Sub

    Private Sub BuildPopupIntervalle()

        ' The menu has a single root "Jahre" submenu, which holds five years before the current
        ' one and two years after it.
        PopupMenu = New DXPopupMenu()

        Dim Jahre As DXSubMenuItemDateVonBis = GetNewBarSubItem("J", "Jahre")
        PopupMenu.Items.Add(Jahre)

        AddJahre(Jahre, 5, 2)
    End Sub

    ''' <summary>
    ''' A submenu entry that can also carry a range. When VonBis is Nothing, as for the group
    ''' headers from GetNewBarSubItem, the caption stays plain. Otherwise the range is appended in
    ''' dd.MM.yy format.
    ''' </summary>
    Public Class DXSubMenuItemDateVonBis
        Inherits DXSubMenuItem
        Implements IDateVonBis

        Public Property Name() As String

        Public Property VonBis() As Helpers.Date.DateVonBis Implements IDateVonBis.VonBis

        Public Sub New(Name As String, Caption As String, VonBis As Helpers.Date.DateVonBis)
            Me.Name = Name
            Me.Caption = Caption
            If VonBis IsNot Nothing Then
                Me.Caption &= ": " & VonBis.GetTextVonBis("dd.MM.yy")
            End If
            Me.VonBis = VonBis
        End Sub
    End Class

    Private Function GetNewBarSubItem(Name As String, Caption As String) As DXSubMenuItemDateVonBis
        Return New DXSubMenuItemDateVonBis(Name, Caption, Nothing)
    End Function

    ''' <summary>
    ''' A leaf entry whose caption always gets the formatted range appended, so it requires a
    ''' non-null VonBis.
    ''' </summary>
    Public Class DXMenuItemDateVonBis
        Inherits DXMenuItem
        Implements IDateVonBis

        Public Property Name() As String

        Public Property VonBis() As Helpers.Date.DateVonBis Implements IDateVonBis.VonBis

        Public Sub New(Name As String, Caption As String, VonBis As Helpers.Date.DateVonBis)
            Me.Name = Name
            Me.Caption = Caption & ": " & VonBis.GetTextVonBis("dd.MM.yy")
            Me.VonBis = VonBis


        End Sub
    End Class

    ''' <summary>
    ''' For each year, the menu adds an entry carrying that year's range. The entry holds three
    ''' submenus: "Jahresteile" (the whole year, two halves and four quarters), "Monate" (twelve
    ''' months) and "Kalenderwochen". For example, with the current year N and the default values,
    ''' the years N-5 through N+2 are added, which makes eight entries.
    ''' </summary>
    Private Sub AddJahre(ByVal BarSubItem As DXSubMenuItem, Optional VorHeute As Integer = 5, Optional NachHeute As Integer = 2)


        Dim Jetzt As Date = Now
        Dim JahrNow As Integer = Jetzt.Year

        Dim StartJahr As Integer = JahrNow - VorHeute
        Dim EndJahr As Integer = JahrNow + NachHeute
        For JahrIt = StartJahr To EndJahr

            ' The year entry's range runs from 1 January through 31 December of that year.
            Dim MonateStart As Date = New Date(JahrIt, 1, 1)
            Dim MonateEnde As Date = New Date(JahrIt, 12, 31)

            Dim VonBis1 As New Helpers.Date.DateVonBis(MonateStart, MonateEnde)

            Dim BarSubItemJahr As New DXSubMenuItemDateVonBis("Jahr" & JahrIt, "Jahr " & JahrIt, VonBis1)

            BarSubItem.Items.Add(BarSubItemJahr)

            Dim BarSubItemJahrUnterMenue As DXSubMenuItemDateVonBis = GetNewBarSubItem("W", "Jahresteile")
            BarSubItemJahr.Items.Add(BarSubItemJahrUnterMenue)


            'Jahresteil zufügen

            Dim VonBisJahr As New Helpers.Date.DateVonBis(JahrIt)

            Dim MenuItemAddJahr = New DXMenuItemDateVonBis("Y", "Jahr " & JahrIt, VonBisJahr)
            BarSubItemJahrUnterMenue.Items.Add(MenuItemAddJahr)


            'Halbjahr zufügen
            Dim HJ = FktDate.Hole_Halbjahre(JahrIt)

            For HalbJahr = 1 To 2
                ' The half-years come back zero-based, so half-year 1 is HJ(0). This loop needs at
                ' least two entries.
                Dim VonBisHalbjahr As Helpers.Date.DateVonBis = HJ(HalbJahr - 1)
                Dim MenuItemAddHalbjahr = New DXMenuItemDateVonBis("Hj", "Halbjahr " & HalbJahr, VonBisHalbjahr)
                BarSubItemJahrUnterMenue.Items.Add(MenuItemAddHalbjahr)
            Next

            'Quartale zufügen
            Dim Quartale = FktDate.Hole_Quartale_Jahr(JahrIt)

            For Quartal = 1 To 4
                ' The same zero-based indexing applies here, and four entries are needed.
                Dim VonBisQuartal As Helpers.Date.DateVonBis = Quartale(Quartal - 1)
                Dim MenuItemAddQ = New DXMenuItemDateVonBis("Q", "Quartal " & Quartal, VonBisQuartal)
                BarSubItemJahrUnterMenue.Items.Add(MenuItemAddQ)
            Next


            Dim BarSubItemMonate As DXSubMenuItemDateVonBis = GetNewBarSubItem("M", "Monate")
            BarSubItemJahr.Items.Add(BarSubItemMonate)

            For MonatNr = 1 To 12
                Dim MonateStart2 As Date = New Date(JahrIt, MonatNr, 1)
                ' Month ends come from FktDate for the Monat interval, so month lengths are not
                ' hard-coded here.
                Dim MonateEnde2 As Date = FktDate.Hole_Datum_Letzter_Tag(MonateStart2, FktDate.DateIntervall.Monat)
                Dim VonBis2 As New Helpers.Date.DateVonBis(MonateStart2, MonateEnde2)

                ' Month captions follow the current UI culture.
                Dim MonatName As String = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(MonatNr)

                Dim MenuItemAdd = New DXMenuItemDateVonBis("Monat" & MonatNr, MonatName, VonBis2)

                BarSubItemMonate.Items.Add(MenuItemAdd)
            Next


            Dim BarSubItemWochen As DXSubMenuItemDateVonBis = GetNewBarSubItem("W", "Kalenderwochen")
            BarSubItemJahr.Items.Add(BarSubItemWochen)
            Dim Wochen As Helpers.Date.KalenderWocheLst = FktDate.Hole_Wochen_Jahr(JahrIt)
            ' The number of weeks is taken from the returned list. The caption uses each week's
            ' own number rather than the loop index.
            For WocheNr = 0 To Wochen.Count - 1
                Dim Woche As Helpers.Date.KalenderWoche = Wochen(WocheNr)
                Dim MenuItemWochenAdd = New DXMenuItemDateVonBis("W", $"Woche {Woche.WocheNummer}", Woche.VonBis)
                BarSubItemWochen.Items.Add(MenuItemWochenAdd)
            Next


        Next

    End Sub

End Class
End Namespace
