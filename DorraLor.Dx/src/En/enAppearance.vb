' Declares enums used across the Dx controls for navigator buttons, appearance and read-only
' modes, control lookup, grid row handles, copy and row scopes, and enabling rules. Several enums
' give explicit values, so members can share a number and act as aliases when compared or
' converted.
Namespace En
''' <summary>
''' The implicit values are First 0, PrevPage 1, Prev 2 and Next 3. NextPage and Last are both 5, OK
''' equals PrevPage at 1, and Remove is 7. Cancel is 10, so Undo 11 through vLast 18 follow.
''' </summary>
Public Enum TypNavigatorButton
    First
    PrevPage
    Prev
    [Next]
    NextPage = 5
    Last = 5
    Add = 6
    Remove
    OK = 1
    Cancel = 10
    Undo
    Filter
    vFirst
    vPrevPage
    vPrev
    vNext
    vNextPage
    vLast
    None = -1
End Enum


Public Enum ModeFireIdValueChanged
    Standard
    RowCountEQ0
    Immer
End Enum
Public Enum AppearanceModeColumn
    None
    AllRows
    FocusedRow
    FocusedCell
End Enum

Public Enum AppearanceModeEditor
    None
    Normal
    Focused
End Enum
Public Enum ModeReadOnlyView
    <ComponentModel.Description("nicht veränderbar")>
    [ReadOnly]
    <ComponentModel.Description("nicht editierbar")>
    Editable
End Enum


Public Enum ModeFindControl
    Name
    BoundedMemberdName
    Auto
End Enum

Public Enum TypeFindControl
    Descriptor
    ControlName
    MemberName
End Enum

Public Enum RowHandles
    ''' <summary>
    ''' The first three sit at the bottom of the Integer range. ExternalRowHandle plus 11 gives a
    ''' header of -998887755, and plus 22 gives a footer of -998887744.
    ''' </summary>
    InvalidRowHandle = Integer.MinValue
    AutoFilterRowHandle = Integer.MinValue + 2
    NewItemRowHandle = Integer.MinValue + 1
    ExternalRowHandle = -998887766
    ExternalRowHeaderHandle = ExternalRowHandle + 11
    ExternalRowFooterHandle = ExternalRowHandle + 22
End Enum

Public Enum ModeLayoutSaveMessage
    None
    Standard
    MitConnInfo
End Enum

''' <summary>
''' The values are Cell 0, Row 1, Selection 2 and All 4. RowUmfangView uses the same numbers for the
''' members both share, so a value keeps its meaning when converted by number.
''' </summary>
Public Enum CopyUmfangView
    <ComponentModel.Description("Zelle")>
    Cell = 0
    <ComponentModel.Description("aktuelle Zeile")>
    Row
    <ComponentModel.Description("Auswahl")>
    Selection
    <ComponentModel.Description("alles")>
    All = 4
End Enum

Public Enum RowUmfangView
    <ComponentModel.Description("aktuelle Zeile")>
    FocusedRow = 1
    <ComponentModel.Description("Auswahl")>
    Selection
    <ComponentModel.Description("alles")>
    All = 4
End Enum

Public Enum RowUmfang
    Current = 1
    Selected
    Visible
    All
    All_AboveToStart
    All_BelowToEnd
    All_Empty
End Enum

''' <summary>
''' The eight base conditions take 0 to 7, and each alias below equals one of them. Only 8, 16 and
''' 32 are single bits.
''' </summary>
Public Enum EnablenWie
    None
    HasDataSource
    HasDataSourceCountGt0
    HasValidCurrentRow
    CanAddNewRow
    CanEditCurrentRow
    CanCopyCurrentRow
    CanDeleteCurrentRow
    ' Names the callers use for the conditions above
    WennZeileVorhanden = HasDataSourceCountGt0
    vAnyRecord = HasDataSourceCountGt0
    wennZeilen = HasDataSourceCountGt0
    EnabledIfFocusedRow = HasValidCurrentRow
    SelectedRows = HasValidCurrentRow
    SelectRowN = HasValidCurrentRow
    WennZeileMarkiert = HasValidCurrentRow
    wennZeile = HasValidCurrentRow
    WennAllowNew = CanAddNewRow
    EnabledIfEditable = CanEditCurrentRow
    DeletableRow = CanDeleteCurrentRow
    WennAllowDeleteUndMarkiert = CanDeleteCurrentRow
    ' Conditions of their own (bits, so that callers can add EnabledNotRunning with Or)
    ''' <summary>always enabled</summary>
    Immer = 8
    AllwayEnabled = Immer
    ImmerMussGanzFkt = Immer
    ''' <summary>the focused row exists and the view is editable</summary>
    EnabledIfEditableAndFocusedRow = 16
    ''' <summary>only while nothing runs: a navigation reports no running work, so this adds no condition (alone: always)</summary>
    EnabledNotRunning = 32
End Enum

Public Enum TypCan
    Add
    Copy
    Delete
End Enum

Public Enum TypControlAutoVarname
    Control
    Form_und_Control
    Form_bis_Control
End Enum
End Namespace
