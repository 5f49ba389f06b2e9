' Persists one named user variable as a row whose typed columns hold text, a nullable double, a
' Guid or a blob, and maps other .NET types onto them: Int32, date, Boolean and Color values are
' all kept in the double column. GetValue and SetValue pick the column from the target type. Every
' property setter stores the result of ValueSet in LastSettedValueWasChanged. SetValue resets that
' flag first and returns it, so its caller learns whether the stored value actually changed.
Imports System.Drawing
Imports DevExpress.Xpo
Imports DorraLor.Extensions
Imports DorraLor.Xpo

Namespace Xpo.Daten

    ''' <summary>
    ''' With deferred deletion off, deleting an object removes its row instead of marking it as
    ''' deleted.
    ''' </summary>
    <DeferredDeletion(False)>
    Public Class TbVarsUser

        Inherits RsXPObjectId

        ''' <summary>
        ''' Holds the result of the most recent setter's ValueSet call; SetValue clears it before
        ''' assigning and reads it afterwards.
        ''' </summary>
        Private LastSettedValueWasChanged As Boolean

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub

        Public Overrides Sub AfterConstruction()
            MyBase.AfterConstruction()
        End Sub

        ''' <summary>
        ''' A unique, non-null index, so the table holds at most one row per variable name.
        ''' </summary>
        <Indexed(Name:="Idx_NameVariable", Unique:=True), Nullable(False)>
        Public Property NameVariable As String
            Get
                Return _NameVariable
            End Get
            Set
                LastSettedValueWasChanged = Me.ValueSet(value, _NameVariable, "NameVariable")
            End Set
        End Property
        Private _NameVariable As String

        <Size(65536)>
        Public Property ValueText As String
            Get
                Return _ValueText
            End Get
            Set
                LastSettedValueWasChanged = Me.ValueSet(value, _ValueText, "ValueText")
            End Set
        End Property
        Private _ValueText As String

        <Nullable(True)>
        Public Property ValueZahlDbl As Double?
            Get
                Return _ValueZahl
            End Get
            Set
                LastSettedValueWasChanged = Me.ValueSet(value, _ValueZahl, "ValueZahlDbl")
            End Set
        End Property
        ''' <summary>
        ''' Backing field shared by ValueZahlDbl and, through it, by the integer, date, Boolean and
        ''' Color mappings.
        ''' </summary>
        Private _ValueZahl As Double?

        ''' <summary>
        ''' Not stored; it converts to and from ValueZahlDbl, so an integer write also goes through
        ''' ValueSet and sets the change flag. Reading 2.7 gives 3 and Nothing stays Nothing.
        ''' </summary>
        <NonPersistent>
        Public Property ValueZahlInt As Int32?
            Get
                Return CType(Me.ValueZahlDbl, Int32?)
            End Get
            Set(ByVal value As Int32?)
                Me.ValueZahlDbl = CType(value, Double?)
            End Set
        End Property

        <Nullable(True)>
        Public Property ValueGuid As Guid?
            Get
                Return _ValueGuid
            End Get
            Set
                LastSettedValueWasChanged = Me.ValueSet(value, _ValueGuid, "ValueGuid")
            End Set
        End Property
        Private _ValueGuid As Guid?

        <Nullable(True)>
        Public Property ValueBlob As Byte()
            Get
                Return Me._ValueBlob
            End Get
            Set
                LastSettedValueWasChanged = Me.ValueSet(value, Me._ValueBlob, "ValueBlob")
            End Set
        End Property
        Private _ValueBlob As Byte()

        Public Function GetValue(ZielTyp As Type) As Object

            ' The cases are tested top to bottom and the first predicate that is True picks the
            ' column, so their order decides types that match more than one.
            Select Case True
                Case True = ZielTyp.IsNumeric_Int
                    Return Me.ValueZahlInt.GetValue

                Case True = ZielTyp.IsNumeric_Float
                    Return Me.ValueZahlDbl.GetValue

                Case True = ZielTyp.IsString
                    Return Me.ValueText

                Case True = ZielTyp.IsDate
                    ' Dates are stored as OLE Automation numbers: 1.5 reads back as 31 Dec 1899
                    ' 12:00.
                    Return Date.FromOADate(Me.ValueZahlDbl.GetValue)

                Case True = ZielTyp.IsGuid
                    Return Me.ValueGuid.GetValue

                Case True = ZielTyp.IsBoolean
                    ' Any non-zero stored number reads as True.
                    Return Me.ValueZahlDbl.GetValue <> 0

                Case True = ZielTyp.IsBlob
                    Return Me.ValueBlob

                Case True = (ZielTyp Is GetType(Color))
                    ' A missing number means Color.Empty; otherwise the 32-bit ARGB value is
                    ' rebuilt, so a named colour comes back as an equal ARGB colour without its
                    ' name.
                    If Me.ValueZahlDbl.HasValue Then
                        Return Color.FromArgb(CInt(Me.ValueZahlDbl.GetValue))
                    Else
                        Return Color.Empty
                    End If

                Case Else
                    Throw New Exception($"Der Typ={ZielTyp.Name} wird als Variable nicht unterstützt.")

            End Select
        End Function

        ''' <summary>
        ''' Setzt Value und gibt zurück ob es aufgrund des Types zu Wertänderung kam
        ''' </summary>
        Public Function SetValue(ZielTyp As Type, Value As Object) As Boolean
            ' Reset so the result reflects only the assignment made below, not an earlier setter
            ' call.
            Me.LastSettedValueWasChanged = False

            Select Case True
                Case True = ZielTyp.IsNumeric_Int
                    Me.ValueZahlInt = FktObject.GetNullableValueOfObject(Of Int32)(Value)
                Case True = ZielTyp.IsNumeric_Float
                    Me.ValueZahlDbl = FktObject.GetNullableValueOfObject(Of Double)(Value)
                Case True = ZielTyp.IsString
                    Me.ValueText = CStr(Value)
                Case True = ZielTyp.IsDate
                    ' The date becomes its OLE Automation double, which GetValue turns back with
                    ' Date.FromOADate.
                    Me.ValueZahlDbl = CDate(Value).ToOADate
                Case True = ZielTyp.IsGuid
                    Me.ValueGuid = FktObject.GetNullableValueOfObject(Of Guid)(Value)
                Case True = ZielTyp.IsBoolean
                    Me.ValueZahlDbl = CType(CBool(Value).ToInt, Double)
                Case True = ZielTyp.IsBlob
                    Me.ValueBlob = CType(Value, Byte())

                Case True = (ZielTyp Is GetType(Color))
                    Dim c As Color = CType(Value, Color)
                    ' Empty colours are stored as Nothing so GetValue can return Color.Empty
                    ' again; Color.Red is stored as -65536.
                    If c.IsEmpty Then
                        Me.ValueZahlDbl = Nothing
                    Else
                        Me.ValueZahlDbl = c.ToArgb
                    End If

                Case Else
                    Throw New Exception($"Der Typ={ZielTyp.Name} wird als Variable nicht unterstützt.")

            End Select

            ' Each case assigns exactly one property, so this flag is that property's ValueSet
            ' result.
            Return Me.LastSettedValueWasChanged
        End Function

    End Class 'NC

End Namespace 'NS
