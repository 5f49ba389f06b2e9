' Keeps a bindable list of report columns and stores each width twice: once absolute in report
' units and once relative as a share of BasisRelativ. While IsAktiv is set, editing one column's
' width, or adding, removing or resetting columns, spreads the leftover width over the columns
' flagged Anpassen, so fixed columns keep their size. The target total width and the split mode
' come from NeedInfo subscribers, and rule violations go out through the Exception event.
' IsSettingValues guards every write the collection makes itself, so the item change events those
' writes fire do not start another redistribution.
Option Explicit On

Imports DorraLor.Helpers
Imports DorraLor.Std.Tools
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel
Imports DorraLor.Extensions

Namespace Helpers.AnpassenColumns

    ''' <summary>
    ''' T is constrained to cColumn so that widths and the Anpassen flag can be read directly.
    ''' Inheriting BindingList supplies the ListChanged events that drive recalculation.
    ''' </summary>
    Public Class cColumns(Of T As cColumn)
        Inherits BindingList(Of T)

        Public Sub New()

            MyBase.New

        End Sub

#Region " Event Declarations "
        Friend Delegate Sub NeedInfoEventHandler(ByVal Sender As cColumns(Of T), ByVal e As eNeedInfo)
        Friend Delegate Sub ExceptionEventHandler(ByVal Sender As cColumns(Of T), ByVal TypException As TypException)

        ''' <summary>
        ''' Subscribers fill GesamtBreite and ModeColumnAnpassen. If GesamtBreite stays 0, both
        ''' redistribution paths return without touching any width.
        ''' </summary>
        Friend Event NeedInfo As NeedInfoEventHandler
        Friend Event Exception As ExceptionEventHandler
#End Region

        Private mIsAktiv As Boolean
        Public Property IsAktiv As Boolean
            Get
                Return mIsAktiv
            End Get
            Friend Set(value As Boolean)

                ' When the value is turned on, each absolute width is first converted to a share
                ' of the sum of all widths. For example, absolute widths 50 and 150 with
                ' BasisRelativ 100 become 25 and 75. The conversion runs under the guard. Turning
                ' the value off only clears the flag.
                If mIsAktiv = value Then

                ElseIf value = True Then

                    Dim lBreiteAbs As Double = GetTotal(True)
                    Dim aVorher As Boolean = IsSettingValues
                    IsSettingValues = True
                    Try
                        For Each aItm In Me
                            aItm.SetzeWitdhRelativ(lBreiteAbs, BasisRelativ)
                        Next
                    Finally
                        IsSettingValues = aVorher
                    End Try

                    mIsAktiv = value
                Else
                    mIsAktiv = value
                End If

            End Set
        End Property


        ''' <summary>
        ''' Callers save the old value and restore it rather than forcing False, so a nested guarded
        ''' block cannot clear an outer block's guard.
        ''' </summary>
        Private mIsSettingValues As Boolean = False
        Public Property IsSettingValues As Boolean
            Get
                Return mIsSettingValues
            End Get
            Set(value As Boolean)
                mIsSettingValues = value
            End Set
        End Property

        ''' <summary>
        ''' The total that all relative widths are meant to add up to; the default of 100 makes
        ''' WitdhRelativ a percentage.
        ''' </summary>
        Public Property BasisRelativ As Double = 100.0#

        ''' <summary>
        ''' Each call creates a fresh argument object, which is returned even when there are no
        ''' subscribers.
        ''' </summary>
        Private Function OnNeedInfo() As eNeedInfo
            Dim aArg As New eNeedInfo
            RaiseEvent NeedInfo(Me, aArg)
            Return aArg
        End Function

        Private Sub AddHandlers(Item As PropertyChangedBase, Adden As Boolean)
            If (Adden) Then
                AddHandler Item.PropertyChanged, AddressOf Me.EhItemPropertyChanged
                AddHandler Item.PropertyChanging, AddressOf Me.EhItemPropertyChanging
            Else
                RemoveHandler Item.PropertyChanged, AddressOf Me.EhItemPropertyChanged
                RemoveHandler Item.PropertyChanging, AddressOf Me.EhItemPropertyChanging
            End If
        End Sub

        ''' <summary>
        ''' True sums every column. False sums only the fixed columns (Anpassen False), which is the
        ''' width that redistribution must leave alone.
        ''' </summary>
        Public Function GetTotal(AuchColsApassen As Boolean) As Double
            Dim lBreiteTotal As Double = 0
            For Each aCol In Me
                If AuchColsApassen Or (Not aCol.Anpassen) Then
                    lBreiteTotal = lBreiteTotal + aCol.WitdhAbsolut
                End If
            Next
            Return lBreiteTotal
        End Function

        ''' <summary>
        ''' Returns the highest Id plus one, and never less than 1 because the search starts at 0.
        ''' For example, Ids 3 and 7 give 8, and an empty list gives 1.
        ''' </summary>
        Private Function GetNextId() As Integer
            Dim lMaxId As Integer = 0
            For Each aItm In Me
                If aItm.Id > lMaxId Then
                    lMaxId = aItm.Id
                End If
            Next
            Return lMaxId + 1

        End Function

        ''' <summary>
        ''' Returns a new snapshot list, so removing entries from it never changes the collection.
        ''' </summary>
        Public Function GetColumnsLautAnpassen(Anpassen As Boolean) As cLstItems
            Dim aLst As New cLstItems
            For Each aCol In Me
                If (aCol.Anpassen = Anpassen) Then
                    aLst.Add(aCol)
                End If
            Next
            Return aLst
        End Function

        ''' <summary>
        ''' Derives every relative width from the current absolute total. For example, absolute
        ''' widths 20, 30 and 50 give 20, 30 and 50 with basis 100. A zero total leaves the relative
        ''' values as they were.
        ''' </summary>
        Public Sub RecalcAlleRelativ()
            Dim lBreiteTotal As Double = GetTotal(True)
            If lBreiteTotal = 0.0# Then Return

            For Each aItm In Me
                aItm.SetzeWitdhRelativ(lBreiteTotal, BasisRelativ)
            Next
        End Sub

        ''' <summary>
        ''' Uses the current absolute total as the whole, so the total is kept and only its split
        ''' changes. For example, a total of 200 with relatives 40 and 60 gives 80 and 120. The
        ''' total is preserved only if the relatives add up to BasisRelativ.
        ''' </summary>
        Public Sub RecalcAlleAbsolut()
            Dim lBreiteTotal As Double = GetTotal(True)
            If lBreiteTotal = 0.0# Then Return

            For Each aItm In Me
                aItm.SetzeWitdhAbsolut(lBreiteTotal, BasisRelativ)
            Next
        End Sub

        ''' <summary>
        ''' Handlers are detached before the base call, while the index still refers to the item
        ''' being removed.
        ''' </summary>
        Protected Overrides Sub RemoveItem(index As Integer)
            AddHandlers(Me(index), False)
            MyBase.RemoveItem(index)
        End Sub

        ''' <summary>
        ''' Detaches every item first; the base ClearItems then raises a Reset, which is handled in
        ''' cColumns_ListChanged.
        ''' </summary>
        Protected Overrides Sub ClearItems()
            For Each aItm In Me
                AddHandlers(aItm, False)
            Next
            MyBase.ClearItems()
        End Sub

        Private Sub cColumns_ListChanged(sender As Object, e As ListChangedEventArgs) Handles Me.ListChanged
            Select Case e.ListChangedType
                Case ListChangedType.ItemAdded
                    Dim aItm = Me(e.NewIndex)
                    ' A negative Id (cColumn starts at -1) means no Id has been given yet, so the
                    ' new item gets the next free one.
                    If (aItm.Id < 0) Then
                        aItm.Id = GetNextId()
                    End If
                    AddHandlers(aItm, True)

                    ' A column added while active gets its relative share from the total, which
                    ' already includes the new column itself.
                    If (IsAktiv) Then
                        Dim lBreiteTotal As Double = GetTotal(True)
                        aItm.SetzeWitdhRelativ(lBreiteTotal, BasisRelativ)
                    End If

                Case ListChangedType.ItemDeleted
            End Select

            ' Structural changes trigger a redistribution only when active and unguarded. The
            ' absolute widths are redistributed first and the relative widths are then
            ' recalculated from them.
            If Not IsAktiv Then
            ElseIf IsSettingValues Then
            Else
                Select Case e.ListChangedType
                    Case ListChangedType.Reset, ListChangedType.ItemAdded, ListChangedType.ItemDeleted
                        DoAnpassenAbsolut(True)

                End Select

            End If

        End Sub

        ''' <summary>
        ''' The names are compared as strings, so they must match the names passed to SetValue in
        ''' cColumn. A relative edit redistributes the relative widths around the edited column, and
        ''' an absolute edit redistributes the absolute widths.
        ''' </summary>
        Private Sub EhItemPropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
            If (IsSettingValues) Then
                Return
            End If

            Select Case e.PropertyName
                Case "WitdhRelativ"
                    DoAnpassenRelativ(CType(sender, cColumn))

                Case "WitdhAbsolut"
                    DoAnpassenAbsolut(True)

            End Select

        End Sub

        ''' <summary>
        ''' Before a width changes, checks that at least one other adjustable column remains to
        ''' absorb the difference. If the edited column is the only adjustable one, the change is
        ''' cancelled and AnpassenMustBeGt0 is raised.
        ''' </summary>
        Private Sub EhItemPropertyChanging(sender As Object, e As System.ComponentModel.PropertyChangingEventArgs)
            If (IsSettingValues) Then
                Return
            End If

            Select Case e.PropertyName
                Case "WitdhRelativ", "WitdhAbsolut"
                    Dim aLst As cLstItems = GetColumnsLautAnpassen(True)
                    Dim lRemoved As Boolean = aLst.Remove(sender)
                    If aLst.Count = 0 Then
                        e.ToTypedEventArgs.Cancel = True
                        OnException(TypException.AnpassenMustBeGt0)
                        Return
                    End If

            End Select

        End Sub

        Private Sub OnException(TypException As TypException)
            RaiseEvent Exception(Me, TypException)
        End Sub

        ''' <summary>
        ''' Redistributes the relative widths and then rebuilds the absolute widths from them,
        ''' keeping the absolute total. Both steps run under the guard, which is restored in
        ''' Finally.
        ''' </summary>
        Friend Sub DoAnpassenRelativ(ChangedItem As cColumn)
            If (IsSettingValues) Then
                Return
            End If

            Dim aVorher As Boolean = IsSettingValues
            IsSettingValues = True
            Try
                DoAnpassenRelativ1(ChangedItem)
                RecalcAlleAbsolut()
            Finally
                IsSettingValues = aVorher
            End Try
        End Sub

        ''' <summary>
        ''' The fixed columns, plus the edited column's relative width, make up the occupied share.
        ''' The edited column is removed from the fixed list and then added once, whatever its own
        ''' Anpassen flag. For example, with basis 100, fixed columns at 20 and the edited column at
        ''' 30, the other adjustable columns share 50. An occupied share outside 0 to BasisRelativ
        ''' raises ValueExRelativ, but the method still continues. A remainder of zero or less
        ''' changes nothing. GesamtBreite is only checked for zero here.
        ''' </summary>
        Friend Sub DoAnpassenRelativ1(ChangedItem As cColumn)
            Dim aAnpassen As cLstItems = GetColumnsLautAnpassen(True)
            aAnpassen.Remove(ChangedItem)
            If (aAnpassen.Count < 1) Then
                Return
            End If

            Dim aArg As eNeedInfo = OnNeedInfo()
            If aArg.GesamtBreite = 0.0# Then Return

            Dim aLstBisher As cLstItems = GetColumnsLautAnpassen(False)
            aLstBisher.Remove(ChangedItem)

            Dim lBreiteBisher As Double = aLstBisher.HoleSummeRel
            lBreiteBisher += ChangedItem.WitdhRelativ

            If lBreiteBisher > BasisRelativ Or lBreiteBisher < 0.0# Then
                OnException(TypException.ValueExRelativ)
            End If

            Dim lBreiteNeu As Double = (BasisRelativ) - lBreiteBisher
            If lBreiteNeu <= 0.0# Then
                Return
            End If

            ' AlleGleich splits the remainder evenly; any other mode scales the columns by their
            ' current relative widths.
            If aArg.ModeColumnAnpassen = ModeColumnAnpassen.AlleGleich Then
                DoAnpassenGleich(aAnpassen, lBreiteNeu, False)
            Else
                Dim lBreiteBisheAnp As Double = aAnpassen.HoleSummeRel
                DoAnpassenRelativ(aAnpassen, lBreiteBisheAnp, lBreiteNeu, False)
            End If
        End Sub

        ''' <summary>
        ''' Returns at once if already guarded. Otherwise it sets the guard, redistributes the
        ''' absolute widths, optionally recalculates the relative widths and then restores the
        ''' guard.
        ''' </summary>
        Friend Sub DoAnpassenAbsolut(DanachRelativNeuRechnen As Boolean)
            If (IsSettingValues) Then
                Return
            End If

            Dim aVorher As Boolean = IsSettingValues
            IsSettingValues = True
            DoAnpassenAbsolut1()
            If DanachRelativNeuRechnen Then
                RecalcAlleRelativ()
            End If

            IsSettingValues = aVorher

        End Sub

        ''' <summary>
        ''' The target GesamtBreite minus the fixed columns' total is spread over the adjustable
        ''' columns. For example, 500 minus fixed columns of 120 leaves 380. A negative remainder,
        ''' or one above GesamtBreite, raises ValueExRelativ, and distribution still goes ahead with
        ''' that remainder.
        ''' </summary>
        Private Sub DoAnpassenAbsolut1()
            Dim lBreiteBisher As Double = GetTotal(False)

            Dim aArg = OnNeedInfo()
            If aArg.GesamtBreite = 0.0# Then Return
            Dim lBreiteNeu As Double = aArg.GesamtBreite - lBreiteBisher

            Dim aAnpassen As cLstItems = GetColumnsLautAnpassen(True)
            If aAnpassen.Count < 1 Then
                Return
            End If

            If lBreiteNeu > aArg.GesamtBreite Or lBreiteNeu < 0.0# Then
                OnException(TypException.ValueExRelativ)
            End If

            If aArg.ModeColumnAnpassen = ModeColumnAnpassen.AlleGleich Then
                DoAnpassenGleich(aAnpassen, lBreiteNeu, True)
            Else
                Dim lBreiteBisheAnp As Double = aAnpassen.HoleSummeAbs
                DoAnpassenRelativ(aAnpassen, lBreiteBisheAnp, lBreiteNeu, True)
            End If
        End Sub

        ''' <summary>
        ''' Gives each column BreiteNeu divided by the count. The last column instead gets BreiteNeu
        ''' minus the shares already handed out, so the parts add up exactly despite rounding. For
        ''' example, 100 over three columns gives 33.33, 33.33 and 100 minus 66.67. The callers make
        ''' sure the list holds at least one column.
        ''' </summary>
        Private Sub DoAnpassenGleich(ColsAnpassen As List(Of T), BreiteNeu As Double, Abs As Boolean)
            Dim lBreiteNeuProCol As Double = BreiteNeu / ColsAnpassen.Count
            Dim lBreiteTotal As Double = 0.0

            For i = 0 To ColsAnpassen.Count - 1
                Dim aCol As cColumn = ColsAnpassen(i)
                Dim lBreiteNeu As Double = IIf(i = ColsAnpassen.Count - 1, BreiteNeu - lBreiteTotal, lBreiteNeuProCol)
                lBreiteTotal += lBreiteNeuProCol
                If (Abs) Then
                    aCol.WitdhAbsolut = lBreiteNeu
                Else
                    aCol.WitdhRelativ = lBreiteNeu
                End If
            Next

        End Sub

        ''' <summary>
        ''' Scales each column by BreiteNeu / BreiteBisher, and the last column takes the exact
        ''' remainder. For example, widths 40 and 60 with a new total of 150 use factor 1.5: the
        ''' first becomes 60 and the last 150 − 60 = 90. Values below 10, including a zero divisor,
        ''' fall back to an even split.
        ''' </summary>
        Private Sub DoAnpassenRelativ(ColsAnpassen As List(Of T), BreiteBisher As Double, BreiteNeu As Double, Abs As Boolean)
            If BreiteBisher < 10.0# Or BreiteNeu < 10.0# Then
                DoAnpassenGleich(ColsAnpassen, BreiteNeu, Abs)
                Return
            End If

            Dim lProz As Double = (BreiteNeu) / BreiteBisher
            Dim lBreiteAnpassenTotal As Double = 0.0#
            For i = 0 To ColsAnpassen.Count - 1
                Dim aCol As cColumn = ColsAnpassen(i)
                If (Abs) Then
                    If (i = ColsAnpassen.Count - 1) Then
                        aCol.WitdhAbsolut = BreiteNeu - lBreiteAnpassenTotal
                    Else
                        aCol.WitdhAbsolut = aCol.WitdhAbsolut * lProz
                        lBreiteAnpassenTotal = lBreiteAnpassenTotal + aCol.WitdhAbsolut
                    End If
                Else
                    If (i = ColsAnpassen.Count - 1) Then
                        aCol.WitdhRelativ = BreiteNeu - lBreiteAnpassenTotal
                    Else
                        aCol.WitdhRelativ = aCol.WitdhRelativ * lProz
                        lBreiteAnpassenTotal = lBreiteAnpassenTotal + aCol.WitdhRelativ
                    End If
                End If
            Next

        End Sub

#Region "cLstItems"
        ''' <summary>
        ''' A plain list of selected columns with helpers that sum their absolute or relative
        ''' widths.
        ''' </summary>
        Public Class cLstItems
            Inherits List(Of T)

            Public Sub New()
                MyBase.New
            End Sub


            Public Function HoleSummeAbs() As Double
                Dim lBreiteAnpassenTotal As Double = 0.0#
                For Each aItm In Me
                    lBreiteAnpassenTotal += aItm.WitdhAbsolut
                Next
                Return lBreiteAnpassenTotal
            End Function

            Public Function HoleSummeRel() As Double
                Dim lBreiteAnpassenTotal As Double = 0.0#
                For Each aItm In Me
                    lBreiteAnpassenTotal += aItm.WitdhRelativ
                Next
                Return lBreiteAnpassenTotal
            End Function

        End Class
#End Region

    End Class

    ''' <summary>
    ''' Each setter passes its property name to SetValue, and the collection's handlers match these
    ''' exact strings; renaming a property breaks the redistribution.
    ''' </summary>
    Public Class cColumn
        Inherits PropertyChangedBase

        ''' <summary>
        ''' Defaults to an absolute width of 100, not adjustable, with Id -1 so the owning
        ''' collection assigns one.
        ''' </summary>
        Public Sub New()
            Me.New("NewName", 100.0#, False, Nothing)
        End Sub

        Public Sub New(ColumnName As String, WitdhAbsolut As Double, Anpassen As Boolean, Tag As Object)
            Me.ColumnName = ColumnName
            ' Only the absolute width is set here; the relative width stays 0 until the collection
            ' calculates it.
            Me.WitdhAbsolut = WitdhAbsolut
            Me.Anpassen = Anpassen
            Me.Tag = Tag
        End Sub

#Region " Properties: Id, ColumnName, WitdhAbsolut, WitdhRelativ, Anpassen, Tag "

#Region " Field: Id "
        Private mId As Integer = -1
        <Display(Name:="Id")>
        Public Property Id As Integer
            Get
                Return Me.mId
            End Get
            Set(ByVal Value As Integer)
                SetValue(Me.mId, Value, "Id")
            End Set
        End Property
#End Region

#Region " Field: ColumnName "
        Private mColumnName As String = ""
        <Display(Name:="Spalten-Name", ShortName:="Name", Description:="der Name der Spalte")>
        Public Property ColumnName As String
            Get
                Return Me.mColumnName
            End Get
            Set(ByVal Value As String)
                SetValue(Me.mColumnName, Value, "ColumnName")
            End Set
        End Property
#End Region

#Region " Field: WitdhAbsolut "
        Private mWitdhAbsolut As Double
        <Display(Name:="Breite Betrag", ShortName:="Breite\nBetrag", Description:="Breite in Report-Einheiten")>
        Public Property WitdhAbsolut As Double
            Get
                Return Me.mWitdhAbsolut
            End Get
            Set(ByVal Value As Double)
                SetValue(Me.mWitdhAbsolut, Value, "WitdhAbsolut")
            End Set
        End Property
#End Region

#Region " Field: WitdhRelativ "
        Private mWitdhRelativ As Double
        <Display(Name:="Breite Prozent", ShortName:="Breite\nProz", Description:="Breite in Prozent")>
        Public Property WitdhRelativ As Double
            Get
                Return Me.mWitdhRelativ
            End Get
            Set(ByVal Value As Double)
                SetValue(Me.mWitdhRelativ, Value, "WitdhRelativ")
            End Set
        End Property
#End Region

#Region " Field: Anpassen "
        Private mAnpassen As Boolean
        <Display(Name:="Anpassen", ShortName:="Anpa\nssen", Description:="Spaltenbreite anpassen")>
        Public Property Anpassen As Boolean
            Get
                Return Me.mAnpassen
            End Get
            Set(ByVal Value As Boolean)
                SetValue(Me.mAnpassen, Value, "Anpassen")
            End Set
        End Property
#End Region


#Region " Field: Tag "
        Private mTag As Object
        Public Property Tag As Object
            Get
                Return Me.mTag
            End Get
            Set(ByVal Value As Object)
                SetValue(Me.mTag, Value)
            End Set
        End Property
#End Region



#End Region

        ''' <summary>
        ''' Share of Gesamt scaled to Basis. For example, 50 of 200 with basis 100 gives 25. A
        ''' Gesamt of zero or less gives 0.
        ''' </summary>
        Friend Sub SetzeWitdhRelativ(Gesamt As Double, Basis As Double)
            If Gesamt > 0.0# Then
                WitdhRelativ = (WitdhAbsolut / Gesamt) * Basis
            Else
                WitdhRelativ = 0.0#
            End If
        End Sub

        ''' <summary>
        ''' The inverse of SetzeWitdhRelativ. For example, relative 25, Gesamt 200 and basis 100
        ''' give 50. A Basis of zero or less gives 0.
        ''' </summary>
        Friend Sub SetzeWitdhAbsolut(Gesamt As Double, Basis As Double)
            If Basis > 0.0# Then
                WitdhAbsolut = (WitdhRelativ * Gesamt) / Basis
            Else
                WitdhAbsolut = 0.0#
            End If
        End Sub

        Public Overrides Function ToString() As String
            Return $"{ColumnName} - {WitdhAbsolut}"
        End Function

    End Class

End Namespace
