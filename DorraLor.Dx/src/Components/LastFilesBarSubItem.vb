' Submenu for a DevExpress bar that lists recently used files, kept in an XML or JSON file named
' by Filename. The list is loaded lazily under a lock and saved after every add, remove or clear.
' When the owning form is shown, a short timer forces the first load and then sets IsActiv. Only
' after that does GetItemData rebuild the submenu, with one button per entry plus a clear button.
' Clicks arrive through the BarManager's ItemClick and are raised again as ClickedLastFile.
Imports DevExpress.XtraBars
Imports DorraLor.Helpers
Imports DorraLor.En
Imports DorraLor.Extensions
Imports System.Timers

Namespace Components
Public Class LastFilesBarSubItem
    Inherits BarSubItem

    ''' <summary>
    ''' Carries the clicked button, and its LastFile field gives the chosen entry.
    ''' </summary>
    Public Class ClickedLastFileEventArgs
        Inherits EventArgs

        Public ReadOnly Property LastFileButton As BarButtonItemLastFile
        Friend Sub New(LastFileButton As BarButtonItemLastFile)
            Me.LastFileButton = LastFileButton
        End Sub
    End Class

    Private WithEvents Manager1 As BarManager = Nothing
    Public Event ClickedLastFile As EventHandler(Of ClickedLastFileEventArgs)


    ''' <summary>
    ''' Path of the storage file, and its ending selects XML or JSON. With the default empty value,
    ''' the first access to LastFiles throws.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Public Property Filename As String = ""

    ''' <summary>
    ''' When set, this replaces the default icon on every file button built in DoLoadItems, while
    ''' the clear button keeps its own icon.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Public Property ItemImage As Drawing.Image = Nothing

    Public Class BarButtonItemLastFile
        Inherits BarButtonItem

        Public ReadOnly LastFile As LastFile
        Public Sub New(LastFile As LastFile)
            Me.LastFile = LastFile
            Caption = GetCaption()
            Hint = GetHint()
            ImageOptions.Image = DorraLor.Images.Bitmaps.document_edit_16
        End Sub

        ''' <summary>
        ''' Caption and hint use the same text: the access time as two-digit day, month and year
        ''' with 24-hour time, then a dash, then the full path.
        ''' </summary>
        Private Function GetCaption() As String
            Return String.Format("{0} - {1}", LastFile.LastAccesTime.ToString("dd.MM.yy HH:mm:ss"), LastFile.FullFilename)
        End Function

        Private Function GetHint() As String
            Return String.Format("{0} - {1}", LastFile.LastAccesTime.ToString("dd.MM.yy HH:mm:ss"), LastFile.FullFilename)
        End Function

    End Class
    Public Class BarButtonItemLastFilesClear
        Inherits BarButtonItem
        Public Sub New()
            Caption = GetCaption()
            ImageOptions.Image = DorraLor.Images.Bitmaps.delete_14
        End Sub
        Private Function GetCaption() As String
            Return "Liste löschen"
        End Function
    End Class


    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property LastFiles As LastFileList
        Get
            ' The lock matters because the first load normally happens on the timer's thread-pool
            ' thread while the UI thread may also read this property. The list is sorted only
            ' here, on the first load.
            SyncLock _LastFilesLock
                If _LastFiles Is Nothing Then
                    Dim Loaded As LastFileList = LoadLastFiles()
                    Loaded.Sort()
                    _LastFiles = Loaded
                End If
                Return _LastFiles
            End SyncLock
        End Get
    End Property
    Private _LastFiles As LastFileList
    Private ReadOnly _LastFilesLock As New Object()


    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Public Property IsActiv() As Boolean
        Get
            Return _IsActiv
        End Get
        Set(Value As Boolean)
            _IsActiv = Value
        End Set
    End Property
    Private _IsActiv As Boolean = False

    ''' <summary>
    ''' The format is chosen by the trailing characters of Filename, compared case-insensitively.
    ''' Only names ending in xml or json are accepted, and anything else throws.
    ''' </summary>
    Private Function LoadLastFiles() As LastFileList
        Select Case True
            Case Filename.EndsWith("xml", StringComparison.OrdinalIgnoreCase)
                Return FktXml.ObjectLoadFromXmlFile(Of LastFileList)(Filename, ModeError.KeinFehler, Nothing, Nothing)
            Case Filename.EndsWith("json", StringComparison.OrdinalIgnoreCase)
                Return FktJson.ObjectLoadFromJsonFile(Of LastFileList)(Filename, ModeError.KeinFehler, Nothing)
            Case Else
                Throw New Exception("Filename not valid")
        End Select
    End Function
    ''' <summary>
    ''' Writes the whole list back using the same ending rule as LoadLastFiles.
    ''' </summary>
    Private Sub SaveLastFiles()
        Select Case True
            Case Filename.EndsWith("xml", StringComparison.OrdinalIgnoreCase)
                FktXml.ObjectSaveToXmlFile(Filename, LastFiles, Nothing)
            Case Filename.EndsWith("json", StringComparison.OrdinalIgnoreCase)
                FktJson.ObjectSaveToJsonFile(Filename, LastFiles, Nothing, Nothing)
            Case Else
                Throw New Exception("Filename not valid")
        End Select
    End Sub
    ''' <summary>
    ''' Saves right after each change, so the file follows every add. The entry returned is the one
    ''' AddPath produced.
    ''' </summary>
    Public Function DoAddLastFile(FullFilename As String) As LastFile
        Dim Lf As LastFile = LastFiles.AddPath(FullFilename)
        SaveLastFiles()
        Return Lf
    End Function
    Public Sub DoRemoveLastFile(FullFilename As String)
        LastFiles.RemovePath(FullFilename)
        SaveLastFiles()
    End Sub

    ''' <summary>
    ''' Storing Manager in the WithEvents field attaches Manager1_Load and Manager_ItemClick to the
    ''' current manager. The Shown hook starts the delayed first load.
    ''' </summary>
    Protected Overrides Sub OnManagerChanged()
        MyBase.OnManagerChanged()
        Manager1 = Manager
        Dim frm = TryCast(Manager?.Form, Windows.Forms.Form)
        If frm IsNot Nothing Then
            AddHandler frm.Shown, AddressOf FormShownHandler
        End If
    End Sub
    Private Sub FormShownHandler(sender As Object, e As EventArgs)
        ' System.Timers.Timer raises Elapsed on a thread-pool thread, about 200 ms after the form
        ' is shown.
        Dim tmrShownErst As New Timer() With {
            .Interval = 200,
            .Enabled = True
        }
        AddHandler tmrShownErst.Elapsed, AddressOf TimerShownElapsedHandler
    End Sub
    Private Sub TimerShownElapsedHandler(sender As Object, e As ElapsedEventArgs)
        Dim Tmr As Timer = DirectCast(sender, Timer)
        ' Disabling the timer at once makes it fire a single time. Reading LastFiles forces the
        ' load before IsActiv lets the submenu populate.
        Tmr.Enabled = False
        Dim LastFilesNeu As LastFileList = LastFiles
        IsActiv = True
    End Sub

    Private Sub Manager1_Load(sender As Object, e As EventArgs) Handles Manager1.Load
        If ImageOptions.Image Is Nothing Then
            ImageOptions.Image = DorraLor.Images.Bitmaps.Files_16
        End If
    End Sub

    ''' <summary>
    ''' ItemClick covers every item of the manager, so the item is filtered by type and unrelated
    ''' items pass through untouched.
    ''' </summary>
    Private Sub Manager_ItemClick(sender As Object, e As ItemClickEventArgs) Handles Manager1.ItemClick
        Dim BarButtonLastFile As BarButtonItemLastFile = TryCast(e.Item, BarButtonItemLastFile)
        If BarButtonLastFile IsNot Nothing Then
            OnClickedLastFile(New ClickedLastFileEventArgs(BarButtonLastFile))
        End If
        Dim BarButtonLastFileClear As BarButtonItemLastFilesClear = TryCast(e.Item, BarButtonItemLastFilesClear)
        If BarButtonLastFileClear IsNot Nothing Then
            LastFiles.Clear()
            SaveLastFiles()
        End If
    End Sub

    ''' <summary>
    ''' Keeps Me_GetItemData from starting another rebuild while one is already running.
    ''' </summary>
    Private IsGettingData As Boolean = False
    Sub New()
    End Sub

    ''' <summary>
    ''' Until IsActiv is set the submenu is left as it is, so opening it early neither loads the
    ''' file on the UI thread nor shows entries.
    ''' </summary>
    Private Sub Me_GetItemData(sender As Object, e As EventArgs) Handles Me.GetItemData
        If Not IsActiv Then Return
        If IsGettingData Then Return
        IsGettingData = True
        Manager.Form.TrySub(Sub() DoLoadItems(), True, Nothing)
        IsGettingData = False
    End Sub
    ''' <summary>
    ''' Rebuilds from scratch each time: all existing links are removed, then one button is added
    ''' per entry in list order, then the clear button. On an empty list the early exit still runs
    ''' EndUpdate in Finally and leaves the menu empty, with no clear button.
    ''' </summary>
    Private Sub DoLoadItems()
        Manager.BeginUpdate()
        Try
            Dx.FktBars.Remove_Alle_Items_Von_BSI(Me)
            If LastFiles.Count = 0 Then Exit Sub
            For Each Lf In LastFiles
                Dim Bbi As New BarButtonItemLastFile(Lf)
                If ItemImage IsNot Nothing Then
                    Bbi.ImageOptions.Image = ItemImage
                End If
                Me.ItemLinks.Add(Bbi)
            Next
            Dim BbiClear As New BarButtonItemLastFilesClear
            ItemLinks.Add(BbiClear)
        Catch ex As Exception
            Throw
        Finally
            Manager.EndUpdate()
        End Try
    End Sub

    Sub OnClickedLastFile(e As ClickedLastFileEventArgs)
        RaiseEvent ClickedLastFile(Me, e)
    End Sub
End Class
End Namespace
