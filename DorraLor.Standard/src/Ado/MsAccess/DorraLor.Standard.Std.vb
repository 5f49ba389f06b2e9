' Declares shared enumerations and interfaces that other code uses for option values, result codes
' and contracts, spread over several namespace blocks in one file. Enum members count up from zero
' unless a number is given. Many enums add alias members assigned to an earlier member, so two
' names carry one value and match interchangeably in comparisons and Select Case. Because aliases
' share a value, Enum.ToString and Enum.GetName may return either name, so code that stores or
' displays these enums by name should not depend on which one appears. The interfaces hold no
' state or logic; they only fix the properties, methods and events an implementer must supply.
Namespace Ado.MsAccess

    ''' <summary>
    ''' Numbering starts at 1, so a field left at its default holds 0, which matches neither Jet nor
    ''' ACE; a Select Case over it needs an Else branch for that value.
    ''' </summary>
    Public Enum OleDB_Provider
        Jet = 1
        ACE = 2
    End Enum

End Namespace

Namespace En

    ''' <summary>
    ''' The members take 0 through 5 in declaration order, SUM = 0 to FIRST = 5, so inserting or
    ''' reordering a member shifts every later number and changes the meaning of any value already
    ''' stored as an integer.
    ''' </summary>
    Public Enum Aggregat
        SUM
        MIN
        MAX
        AVG
        COUNT
        FIRST
    End Enum

    ''' <summary>
    ''' Ja = 1, so Nein = 2 and Egal = 3, and the English names are aliases with the same values; an
    ''' unassigned Bool3 is 0, which is none of them.
    ''' </summary>
    Public Enum Bool3
        Ja = 1
        Nein
        Egal
        Yes = Ja
        No = Nein
        NoMatter = Egal
    End Enum

    ''' <summary>
    ''' The values line up with the sign of a CompareTo or String.Compare result, so
    ''' CType(Math.Sign(result), CompareResultEnum) maps any comparison onto this enum; casting the
    ''' raw result is not enough, because CompareTo only promises negative, zero or positive.
    ''' </summary>
    Public Enum CompareResultEnum
        Kleiner = -1
        Gleich = 0
        Groesser = 1
    End Enum

    ''' <summary>
    ''' <para>Darstellungs-Optionen für die Position des Texts im Text/Caption.</para>
    ''' </summary>
    Public Enum ContentAlignment
        ''' <summary>
        ''' The numbers are distinct powers of two, three per row, with one unused bit between rows
        ''' (8 and 128). They equal those of System.Drawing.ContentAlignment, so CType converts
        ''' between the two member for member.
        ''' </summary>
        TopLeft = 1
        TopCenter = 2
        TopRight = 4
        MiddleLeft = 16
        MiddleCenter = 32
        MiddleRight = 64
        BottomLeft = 256
        BottomCenter = 512
        BottomRight = 1024
    End Enum

    Public Enum ContructorAction
        None
        NeedSessionForType
    End Enum

    ''' <summary>
    ''' The TypeConverter attribute makes TypeDescriptor-based tools such as a PropertyGrid use
    ''' DefaultBooleanConverter instead of the standard enum converter. [True] = 0, [False] = 1 and
    ''' [Default] = 2, with Undefined as its alias, so an unassigned DefaultBoolean reads as [True]
    ''' and its number must not be read like a Boolean, where 0 means False.
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(DorraLor.TypeConverter.DefaultBooleanConverter))>
    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
        Undefined = [Default]
    End Enum

    Public Enum ErrorCodeEnum
        DataRowNotFound
        Id
    End Enum

    Public Enum ExtendedPropertyKeys
        SqlDataType
        UnderlyingSQDataType
    End Enum

    ''' <summary>
    ''' Only FileOpen = 0, FileSave = 1 and Folder = 2 are distinct; every later member aliases one
    ''' of them, so Auto, Open and OpenFileDialog all equal FileOpen, as does a zero-initialised
    ''' field.
    ''' </summary>
    Public Enum FileDialogMode
        FileOpen
        FileSave
        Folder
        Auto = FileOpen
        OpenFileDialog = FileOpen
        SaveFileDialog = FileSave
        OpenFolderDialog = Folder
        Open = FileOpen
        Verzeichniss = Folder
        SpeichernUnter = FileSave
    End Enum

    Public Enum GetRowModeEnum
        [Error]
        [Nothing]
        Create
    End Enum

    ''' <summary>
    ''' Remove is an alias of Delete (2), so a handler cannot tell which of the two names the sender
    ''' used.
    ''' </summary>
    Public Enum ItemChangedType
        Add
        Change
        Delete
        Remove = Delete
    End Enum

    ''' <summary>
    ''' Each member carries a German display text in a Description attribute, readable through
    ''' reflection or TypeDescriptor; editing that text changes neither the member's name nor its
    ''' value.
    ''' </summary>
    Public Enum LicenseKeyEnum
        <System.ComponentModel.Description("Nutzungsdauer in Tagen")> LimitValidAgeInDays
        <System.ComponentModel.Description("Einlösefrist in Tagen")> LimitRedeemInDays
        <System.ComponentModel.Description("Anzahl Nutzer")> LimitCountClients
        <System.ComponentModel.Description("Check-Lizenz online")> LicenseCheckOnline
        <System.ComponentModel.Description("Kann Drucken")> CanPrint
        <System.ComponentModel.Description("Datum Nutzungsende")> LimitOADateUtcExpiration
    End Enum

    Public Enum LicenseTypeEnum
        None
        Demo
        Full
    End Enum

    ''' <summary>
    ''' Both = 3 numerically equals Copy Or CopyDeep (1 Or 2), but the enum has no Flags attribute
    ''' and WithoutMasterKeycolumn = 4 follows in sequence, so compare values with = rather than
    ''' testing bits.
    ''' </summary>
    Public Enum ModeCopy
        None
        Copy
        CopyDeep
        Both
        WithoutMasterKeycolumn
    End Enum

    Public Enum ModeDataBaseAction
        Load
        Save
        Delete
        Read = Load
    End Enum

    ''' <summary>
    ''' Geht einher mit einer Funktion und wie diese auf evtl. Fehler reagieren soll.
    ''' <para>ThrowError - weitergeben - Exception wird weitergeben</para>
    ''' <para>Nothing - abfangen - die Funktion fängt die Exception ab und gibt Empty zurück.</para>
    ''' <para>NewInstanz - abfangen - die Funktion fängt die Exception ab und gibt eine neue Instanz zurück.</para>
    ''' </summary>
    Public Enum ModeError
        ''' <summary>
        ''' Only ThrowError = 0, [Nothing] = 1, NewInstanz = 2, ShowMessage = 3 and
        ''' SetErrorMessageReturnNothing = 4 are distinct; the six names after them are aliases, so
        ''' ExceptionThro and ThrowIfError both equal 0, and a ModeError field left at its default
        ''' holds ThrowError.
        ''' </summary>
        ThrowError
        [Nothing]
        NewInstanz
        ShowMessage
        SetErrorMessageReturnNothing
        ThrowIfError = ThrowError
        ExceptionThro = ThrowError
        KeinFehler = NewInstanz
        Std_Null_or_Nothing = [Nothing]
        CreateDefault = NewInstanz
        vbMException = ShowMessage
    End Enum

    ''' <summary>
    ''' With None in second place, ShowMessage is 2 here but 3 in ModeError, so converting between
    ''' the two enums by integer value mixes up their meanings.
    ''' </summary>
    Public Enum ModeErrorShow
        ThrowError
        None
        ShowMessage
        ShowMsg = ShowMessage
        MessageBox = ShowMessage
    End Enum
    Public Enum ModeFormShow
        Normal
        Modal
        MDI
        NonModal = Normal
    End Enum

    Public Enum ModeReadSave
        Read
        Save
        LoadData = Read
        SaveData = Save
    End Enum

    Public Enum ModeRoundToNextInt
        Standard
        Abrunden
        Aufrunden
    End Enum

    Public Enum ModeShowErrorDetails
        No
        Yes
        LautEx
    End Enum

    Public Enum ModeStringCompare
        Equal
        Contains
        StartWith
        [Like]
    End Enum


    Public Enum MoveTo
        First
        Previous
        [Next]
        Last
        Top = First
        Bottom = Last
        Up = Previous
        Down = [Next]
        OneUp = Previous
        OneDown = [Next]
    End Enum

    ''' <summary>
    ''' After an alias, implicit numbering continues from the alias's value: Vertikal = Vertical =
    ''' 1, so Deafult becomes 2, not 3.
    ''' </summary>
    Public Enum Orientation
        Horizontal
        Vertical
        Vertikal = Vertical
        Deafult
    End Enum

    Public Enum Position
        Before
        After
        Davor = Before
        Dahinter = After
    End Enum

    ''' <summary>
    ''' None is declared last and gets 3, so an unassigned ProductDemoTypeEnum is DemoInstall (0),
    ''' not None.
    ''' </summary>
    Public Enum ProductDemoTypeEnum
        DemoInstall
        DemoRegistered
        Stunden
        None
    End Enum

    ''' <summary>
    ''' Only the first two members are numbered; Anwendungssoftware continues the sequence as 3.
    ''' </summary>
    Public Enum ProductTypeEnum
        Purchase = 1
        Ticket = 2
        Anwendungssoftware
    End Enum

    Public Enum RegisterTypeEnum
        Pc
        User
        [Date]
        Ticket
    End Enum

    Public Enum ReportUnit
        HundredthsOfAnInch
        TenthsOfAMillimeter
        Pixels
    End Enum

    Public Enum Richtung
        None
        Davor
        Danach
        Beide
    End Enum

    Public Enum RichtungHor
        [Left]
        [Right]
    End Enum

    Public Enum RichtungVer
        Up
        Down
    End Enum

    Public Enum Side
        [Begin]
        [End]
    End Enum

    Public Enum SortOrder
        Asc
        Desc
        Ascending = Asc
        Descending = Desc
    End Enum

    ''' <summary>
    ''' Database is an alias of DataSource (0), not a third target.
    ''' </summary>
    Public Enum SortTargetMode
        DataSource
        GridView
        Database = DataSource
    End Enum

    ''' <summary>
    ''' Undefined aliases None (0), so a fresh StateResult is both; OK, Cancel and Fehler equal
    ''' Success = 2, Canceled = 1 and [Error] = 3.
    ''' </summary>
    Public Enum StateResult
        None
        Canceled
        Success
        [Error]
        OK = Success
        Cancel = Canceled
        Fehler = [Error]
        Undefined = None
    End Enum

    Public Enum StateWorking
        None
        Waiting
        Working
        Finished
        Nix = None
        Wartend = Waiting
        WirdBearbeitet = Working
        Fertig = Finished
    End Enum

    Public Enum TextFormatEnum
        Plain
        Html
        Rtf
        Mht
    End Enum

    Public Enum TimeSpanUnit
        Sekunde
        Minute
        Stunde
        Tag
    End Enum

    ''' <summary>
    ''' Numbering runs without gaps from Data = 1 to SettingsGlobal = 9, so 0 names no member.
    ''' </summary>
    Public Enum TypConnectionStandards
        Data = 1
        PresetsUser = 2
        SettingsLokal = 3
        DataStruktur = 4
        Logs = 5
        ReportInfos = 6
        ReportPresets = 7
        LayoutLokal = 8
        SettingsGlobal = 9
    End Enum

    Public Enum TypDbAction
        Command
        Table
    End Enum

    Public Enum TypDbCommandExecute
        NonQuery
        Scalar
        Reader
    End Enum

    Public Enum TypEnumInLookUp
        [Enum]
        [Int]
        [Byte]
        Standard = [Enum]
        IntValueAtFirst = [Int]
        EnumText
        T7Name
    End Enum

    Public Enum TypUpdated
        Added
        Updated
        Neu = Added
    End Enum

    Public Enum VisEnRO
        Enable
        Visible
        [ReadOnly]
    End Enum

    Public Enum Wann
        Before
        After
        Davor = Before
        Danach = After
        _1_Vor = Before
        _2_Nach = After
    End Enum

    Public Enum WebMethod
        NotSet
        [Get]
        Post
        PostWithJson = Post
        GetWithQueryString = [Get]
    End Enum

End Namespace

Namespace En.Dx

    Public Enum ColumnSortMode
        [Default]
        [Value]
        DisplayText
        Custom
    End Enum

    ''' <summary>
    ''' Aufsteigend aliases Ascending (1); Descending (2) has no German alias.
    ''' </summary>
    Public Enum ColumnSortOrder
        None
        Ascending
        Descending
        Aufsteigend = Ascending
    End Enum

    Public Enum ConditionType
        Equal
        NotEqual
        Greater
        Less
        LessOrEqual
        GreaterOrEqual
    End Enum

    Public Enum FixedStyle
        None
        Left
        Right
    End Enum

    ''' <summary>
    ''' Number and [Double] both alias Numeric (1); DateTimeUtc = 4 and DateTime_Binding = 5
    ''' continue after Custom = 3.
    ''' </summary>
    Public Enum FormatType
        None
        Numeric
        DateTime
        Custom
        DateTimeUtc
        DateTime_Binding
        Number = Numeric
        [Double] = Numeric
    End Enum

    Public Enum HorzAlignment
        [Default]
        [Near]
        Center
        Far
        Left = Near
        Right = Far
    End Enum

    Public Enum MaskType
        None
        DateTime
        DateTimeAdvancingCaret
        Numeric
        RegEx
        Regular
        Simple
        Custom
    End Enum

    Public Enum NewItemRowPosition
        None
        Top
        Bottom
    End Enum

    ''' <summary>
    ''' None is declared last with value 6, so an unassigned SummaryItemType is Sum rather than
    ''' None.
    ''' </summary>
    Public Enum SummaryItemType
        Sum
        Min
        Max
        Count
        Average
        Custom
        None
    End Enum

    Public Enum TextEditStyles
        Standard
        HideTextEditor
        DisableTextEditor
    End Enum
End Namespace

Namespace Ex

    Public Enum ShowDetails
        No
        Yes
        DevPc
        OnlyDevPc = DevPc
        Always = Yes
        onDemand
        IsChecked
    End Enum

    ''' <summary>
    ''' Fehler aliases [Error] (0), so a default Typ is an error rather than Info.
    ''' </summary>
    Public Enum Typ
        [Error]
        Info
        Warning
        [Fatal]
        Fehler = [Error]
    End Enum

End Namespace

Namespace Extensions

    ''' <summary>
    ''' [Nothing] = 0 comes first, so the default here is [Nothing], whereas in ModeError the zero
    ''' value is ThrowError.
    ''' </summary>
    Public Enum ModeError1DRow
        [Nothing]
        [Error]
    End Enum

End Namespace

Namespace Helpers.Texts
    ''' <summary>
    ''' The three trailing aliases point back to MSG_Query, MSG_Info and MSG_Achtung (0, 1, 2), so
    ''' they add names but no new codes, and Word_Settings = 9 stays the highest value.
    ''' </summary>
    Public Enum TextCodeEnum
        MSG_Query
        MSG_Info
        MSG_Achtung
        MSG_Error
        MSG_Details
        MSG_NoExexptionText
        MSG_Einst_Saved
        MSG_Einst_Deleted
        Word_Fuer
        Word_Settings
        AnfrageBitte = MSG_Query
        Informationsfenster = MSG_Info
        Warnungsfenster = MSG_Achtung
    End Enum
End Namespace

Namespace Interfaces

    Public Interface IAccount
        Property UserName() As String
        Property Password() As String
    End Interface

    ''' <summary>
    ''' Inheriting IAppInfoShort means an implementer supplies all nine path and filename
    ''' properties, the six inherited plus these three; code that needs only the six can depend on
    ''' the shorter interface.
    ''' </summary>
    Public Interface IAppInfo : Inherits IAppInfoShort
        Property DirApp() As String
        Property DirMyDocs() As String
        Property DirCommonDocs() As String
    End Interface

    Public Interface IAppInfoShort
        Property [DirAppData]() As String
        Property DirBin() As String
        Property DirData() As String
        Property DirSys() As String
        Property FilenameINI() As String
        Property FilenameConnections() As String
    End Interface

    Public Interface IBeforeSave
        Sub BeforeSave()
    End Interface

    Public Interface ICaption
        Property Caption() As String
    End Interface

    Public Interface IChangedIntern
        Event ChangedIntern As EventHandler(Of Interfaces.ChangedInternEventArgs)
        Sub OnChangedIntern(ByVal e As Interfaces.ChangedInternEventArgs)
        ''' <summary>
        ''' The two OnChangedIntern overloads differ in input: one takes prepared
        ''' ChangedInternEventArgs, the other takes a property name and returns
        ''' ChangedInternEventArgs, and an implementer must provide both.
        ''' </summary>
        Function OnChangedIntern(ByVal PropertyName As String) As Interfaces.ChangedInternEventArgs
    End Interface

    ''' <summary>
    ''' Because ICloneable is inherited, an implementer must supply both Clone() As T and
    ''' ICloneable.Clone() As Object; a VB class cannot hold two parameterless Clone methods that
    ''' differ only in return type, so one needs another name and its own Implements clause.
    ''' </summary>
    Public Interface IClonable(Of T)
        Inherits ICloneable
        Function Clone() As T
    End Interface

    Public Interface ICrypt
        Function EnCrypt(ByVal Text As String) As String
        Function DeCrypt(ByVal Text As String) As String
        Property Password() As String
    End Interface

    Public Interface IDateVonBis
        Property VonBis() As Helpers.Date.DateVonBis
    End Interface

    Public Interface IExpandCollapseAll
        Sub ExpandAll()
        Sub CollapseAll()
        ReadOnly Property IsExpandedAll() As Boolean
    End Interface

    ''' <summary>
    ''' Each event is paired with an On... method of the same stem, but the interface itself cannot
    ''' enforce in which order the three events are raised.
    ''' </summary>
    Public Interface IFirstRuntimeHandleCreated
        Event HandleCreatingFirstRuntime As EventHandler
        Event HandleCreatedFirstRuntime As EventHandler
        Event HandleCreatedFirstRuntimeAfter As EventHandler

        ReadOnly Property IsHandleCreatedFirstRuntime() As Boolean

        Sub OnHandleCreatedFirstRuntime()
        Sub OnHandleCreatingFirstRuntime()
        Sub OnHandleCreatedFirstRuntimeAfter()
    End Interface

    Public Interface IFirstRuntimeLoad
        Event LoadingFirstRuntime As EventHandler
        Event LoadFirstRuntime As EventHandler

        ReadOnly Property IsLoadedFirstRuntime() As Boolean

        Sub OnLoadFirstRuntime()
        Sub OnLoadingFirstRuntime()
    End Interface

    Public Interface IGetDataSource

        Function GetDataSource() As Object
        Function GetInfo() As String
    End Interface

    Public Interface IHasDataList

        Function HasUiViewTypeAndDataType(ByVal UiViewType As System.Type, ByVal DataType As System.Type) As Boolean

        Function GetList() As Object

    End Interface

    Public Interface IHasRepositoryItem

        Function GetRepositoryItemAttribute() As Attributes.RepositoryItemAttribute

    End Interface

    Public Interface IHasRowOfT(Of T)
        Function GetRow() As T

        ''' <summary>
        ''' The typed interface returns the row as T, while IHasRowOfType returns Object and lists
        ''' the acceptable row types in RowTypes; both use RowChangedEventArgs, so one handler
        ''' method can serve either.
        ''' </summary>
        Event RowChanged As EventHandler(Of RowChangedEventArgs)
    End Interface

    Public Interface IHasRowOfType
        ReadOnly Property RowTypes As IEnumerable(Of Type)

        Function GetRow() As Object

        Event RowChanged As EventHandler(Of RowChangedEventArgs)
    End Interface

    Public Interface IIdInteger
        Property Id() As Integer
    End Interface

    Public Interface IImages
        Function Get_Image16() As System.Drawing.Image
        Function Get_Image32() As System.Drawing.Image
        Function Get_Icon(ByVal Size As Integer) As System.Drawing.Icon
    End Interface

    Public Interface IInfoText
        ReadOnly Property Infotext() As String
    End Interface

    Public Interface IInitialize

        ReadOnly Property IsInitialized() As Boolean

        ''' <summary>
        ''' These events are declared with a parameter list instead of a delegate type, so VB
        ''' generates a nested delegate type for each, and an implementing class must declare
        ''' matching events with the same Sender and e signature.
        ''' </summary>
        Event InitializingRuntime(ByVal Sender As Object, ByVal e As EventArgs)
        Event InitializedRuntime(ByVal Sender As Object, ByVal e As EventArgs)

        Sub OnInitializingRuntime()

        Sub OnInitializedRuntime()
    End Interface

    Public Interface IKey(Of T)
        Property Key() As T
    End Interface

    Public Interface IName
        Property Name() As String
    End Interface

    Public Interface INavigation

        ''' <summary>
        ''' Provides the display text for the datarecord.
        ''' </summary>
        ReadOnly Property Caption() As String

        ''' <summary>
        ''' The Has... and Can... flags have only getters, so callers can query them before calling
        ''' AddNew, DeleteCurrentItem or DeleteAllItems but can never set them.
        ''' </summary>
        ReadOnly Property HasDataSource As Boolean

        ReadOnly Property HasDataSourceCountGt0 As Boolean

        ReadOnly Property HasValidCurrentRow As Boolean

        ReadOnly Property CanAddNewRow As Boolean

        ReadOnly Property CanCopyCurrentRow As Boolean

        ReadOnly Property CanEditCurrentRow As Boolean

        ReadOnly Property CanDeleteCurrentRow As Boolean

        Sub AddNew()

        Sub DeleteCurrentItem()

        Sub DeleteAllItems()

        ''' <summary>
        ''' Treat as EventHandler
        ''' </summary>
        Event StatusChanged As EventHandler

    End Interface

    Public Interface ISaveableObject
        ''' <summary>
        ''' <para>Saves the Object to the dataSource.</para>
        ''' <para>Wenn der Vorgang erfolgreich war bitte einen aktuellen Timestamp DateTime.Now in der LetzteAenderung (falls definiert) eintragen.</para>
        ''' <para>Use ModulFuerEvent.Modul.DataRowUpdateWahr(.LetzteAenderung)</para>
        ''' </summary>
        Sub DoSave()

    End Interface

    Public Interface ISize
        ReadOnly Property Size() As System.Drawing.Size
    End Interface

    Public Interface ISmtpServer

        Property Servername() As String
        Property Username() As String
        Property Password() As String
        Property FromAdress() As String
        Property Port() As Integer
        Property EnableSsl() As Boolean

    End Interface

    Public Interface ISupportValidateRow
        Sub ValidateRow(e As ValidateRowArgs)
    End Interface

    Public Interface ITreeItem(Of tKey)

        ''' <summary>
        ''' Key and ParentKey share the type tKey, so one item's ParentKey can be compared directly
        ''' with another item's Key.
        ''' </summary>
        Property Key() As tKey
        Property ParentKey() As tKey
        Property SortInParent() As Integer

    End Interface

    Public Interface IUser
        ''' <summary>
        ''' IUser exposes Id and Username read-only, while IAccount declares a settable UserName;
        ''' the two spellings belong to separate interfaces and are separate members.
        ''' </summary>
        ReadOnly Property Id() As Integer
        ReadOnly Property Username() As String
    End Interface


End Namespace

Namespace TaskScheduler

    Public Interface ITask

        Property StartTime() As DateTime

        Property TaskId() As String

        ''' <summary>
        ''' GetNextRunTime takes the last execution time and returns a DateTime; Run has no
        ''' parameters and no return value, so a task makes its outcome visible only through its own
        ''' state.
        ''' </summary>
        Function GetNextRunTime(ByVal lastExecutionTime As DateTime) As DateTime

        Sub Run()

    End Interface
End Namespace

Namespace Web.Helpers
    Public Enum HttpHeaderNameEnum
        ClientKey
        UserKey
        Timestamp
        Signature
        UserAgent
        UserInfo
    End Enum

    Public Enum StatusCode
        ''' <summary>
        ''' CInt on a member yields its numeric status, so CInt(StatusCode.Ok) is 200.
        ''' </summary>
        Ok = 200 ' 'OK' (HTTP/1.0 - RFC 1945) Request succeeded.
        InvalidTimeStamp = 471
        TimeStampExceeded = 472
    End Enum
End Namespace
