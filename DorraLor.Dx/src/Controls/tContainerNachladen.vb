' Holds a single child control that is created only when the container loads, not at design time.
' Load calls DoCreateControlToUse, which shows a wait cursor and runs CreateControlToUse. That
' method asks NeedControlTyp handlers for either a ready Control or a Type to instantiate. The
' result is docked to fill and handed to the ControlToUse setter, which replaces the Controls
' collection and raises ControlAdded. ControlToUse is simply Controls(0), and in the designer the
' container only paints a yellow placeholder with _TextNachladen.
Imports DorraLor.Controls
Imports System.ComponentModel
Imports DorraLor.Extensions
Namespace Controls
<DefaultEvent("NeedControlTyp")>
Partial Public Class tContainerNachladen

#Region "Private Vars"
    ''' <summary>
    ''' Shadows the base ControlAdded event and is raised only when a child is set through
    ''' ControlToUse, not for every control added.
    ''' </summary>
    Public Shadows Event ControlAdded(Sender As tContainerNachladen, e As eControlAdded)
#End Region

#Region "Publik Events"
    Public Event NeedControlTyp As NeedControlTypEventHandler
#End Region
#Region "CTors"
    Public Sub New()

        MyBase.New

    End Sub
#End Region
#Region "Designerproperties"
    <Description("gibt an, ob das Control nachgeladen werden soll (bei True wird kein Fehler gefeuert)"),
    Category("TrDx"),
    DefaultValue(True)>
    Public Property _IsActiv As Boolean = True
    <Description("Der Text, der während des Ladens als Busy im fMain gezeigt werden soll"),
    Category("TrDx"),
    DefaultValue("Control")>
    Public Property _TextNachladen As String = "Control"
#End Region
#Region "Publik Properties"
    <Browsable(False),
    DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>
    Public Property ControlToUse As Control
        Get

            ' The current child is whatever sits at index 0, so a control added to Controls by
            ' other code would be reported here.
            If Controls.Count = 0 Then Return Nothing

            Return Controls.Item(0)

        End Get
        Set(value As Control)

            'Wenn bereits beletzt, dann raus
            If value Is ControlToUse Then Return

            ' Clearing happens before the Nothing check, so assigning Nothing removes the existing
            ' child.
            Controls.Clear()

            If value Is Nothing Then Return

            SuspendLayout()
            Controls.Add(value)
            ' CreateControl forces the child's handle to exist before ControlAdded subscribers see
            ' it.
            value.CreateControl()
            ResumeLayout()
            OnControlToUseAdded()

            'Ofter Probelme mit der Darstellung der filiale. Grund unbekannt. Wenn ich Cursor.Show() mache, ...

            Cursor = System.Windows.Forms.Cursors.Default
            'mache ich auf dem Fileirll.MousePointer = Cursor.Current und auch f.MousePointer
            'ob das slb was bedeute, weiss ich nicht .. funktioniert jedenfalls
            value.Cursor = System.Windows.Forms.Cursors.Default

        End Set
    End Property
    Public ReadOnly Property IsLoadedControlToUse As Boolean
        Get
            Return ControlToUse IsNot Nothing
        End Get
    End Property
    Public ReadOnly Property IsLoaded As Boolean
        Get
            Return ControlToUse IsNot Nothing
        End Get
    End Property
    Public Enum ModeUse
        None
        ControlTyp
        Control
    End Enum
#End Region

#Region "Publik Methods"
    Public Sub DoCreateControlToUse()
        ' Repeated calls do nothing once a child exists.
        If IsLoaded Then Return
        ' Returns without loading when IsDesignerHosted is true, leaving only the design-time
        ' placeholder.
        If Me.IsDesignerHosted Then Return

        Dim Parent = Me.Parent
        ' The wait cursor is used only if the parent's cursor is Default, so a custom cursor is
        ' neither overwritten nor reset afterwards.
        Dim isDefault = Parent IsNot Nothing AndAlso Parent.Cursor = System.Windows.Forms.Cursors.Default

        If isDefault = True Then Parent.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Me.TrySub(AddressOf CreateControlToUse, True, Nothing)

        If isDefault = True Then Parent.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    Public Overridable Sub CreateControlToUse()


        Dim ControlToUse As System.Windows.Forms.Control = Nothing

        Try

            Dim e = OnNeedControlTyp()

            ' Cancel is set either by a handler or, when _IsActiv is False, by OnNeedControlTyp,
            ' and in both cases no child is created.
            If e.Cancel = True Then Return

            Select Case e.ModeUse
                Case ModeUse.None
                    Return
                Case ModeUse.Control
                    ControlToUse = e.Control
                Case ModeUse.ControlTyp
                    ' Activator.CreateInstance needs a parameterless constructor and throws on a
                    ' Nothing type, which happens when the default ModeUse.ControlTyp is left
                    ' without a ControlTyp. Such errors reach the Catch below.
                    ControlToUse = CType(System.Activator.CreateInstance(e.ControlTyp), System.Windows.Forms.Control)

                    'daes sonst nichts gibt
                    ControlToUse.Size = Me.Size
            End Select

            'Auch ControlToUse.Dock nachladen ist wichtig?

            ControlToUse.Dock = DockStyle.Fill

            ' Me. picks the property, because the local variable has the same name.
            Me.ControlToUse = ControlToUse
        Catch ex As Exception
            ' The container's Name and loading text are attached to the exception's Data, and
            ' Throw rethrows it with its stack trace kept.
            ex.Data.Add("tContainerNachladenInfo", $"{Name}, {_TextNachladen}")
            Throw
        End Try

    End Sub
#End Region
#Region "Publik Events Classes"
    Public Delegate Sub NeedControlTypEventHandler(Sender As tContainerNachladen, ByVal e As NeedControlTypEventArgs)
    Public Class NeedControlTypEventArgs
        Inherits CancelEventArgs
        ''' <summary>
        ''' Default = ControlTyp
        ''' </summary>
        Public Property ModeUse As ModeUse = ModeUse.ControlTyp
        Public Property ControlTyp As Type
        Public Property Control As Control
    End Class
#End Region
#Region "Private Funktionen"
#Region "Paint"
    Private Sub tContainerNachladen_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        If DesignMode Then
            Using sb = New SolidBrush(Color.Yellow)
                ' The painting only happens in DesignMode, so at runtime the container draws
                ' nothing of its own.
                e.Graphics.FillRectangle(sb, e.ClipRectangle)
                Dim txt = "Control zur Laufzeit beim ersten HandleCreated nachladen"
                txt &= vbNewLine & "*** " & Me._TextNachladen & " ***"
                ' The same brush that filled the background yellow is switched to black to draw
                ' the text.
                sb.Color = Color.Black
                Using p = New Pen(Color.Black)
                    Dim r = e.ClipRectangle
                    r.Size = r.Size.dXY(-1, -1)
                    e.Graphics.DrawRectangle(p, r)
                End Using
                e.Graphics.DrawString(txt, Me.Font, sb, e.ClipRectangle, ContentAlignment.MiddleCenter.ToStringFormat)
            End Using
        End If

    End Sub
#End Region
    ''' <summary>
    ''' Handlers are asked only while _IsActiv is True; otherwise a canceled args object is returned
    ''' without raising the event.
    ''' </summary>
    Public Overridable Function OnNeedControlTyp() As NeedControlTypEventArgs
        Dim e = New NeedControlTypEventArgs
        If _IsActiv Then
            OnNeedControlTyp(e)
        Else
            e.Cancel = True
        End If
        Return e
    End Function
    Protected Friend Sub OnNeedControlTyp(ByVal e As NeedControlTypEventArgs)
        RaiseEvent NeedControlTyp(Me, e)
    End Sub

#End Region
    Private Sub tContainerNachladen_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
    End Sub
    ''' <summary>
    ''' Load is the single point where creation is triggered.
    ''' </summary>
    Private Sub tContainerNachladen_Load(sender As Object, e As EventArgs) Handles Me.Load
        DoCreateControlToUse()
    End Sub
#Region "ControlAdded"
    Private Sub OnControlToUseAdded()
        Dim e = New eControlAdded() With {
                .Control = ControlToUse
            }

        RaiseEvent ControlAdded(Me, e)

    End Sub
    Public Class eControlAdded
        Inherits EventArgs
        Public Property Control As Control
    End Class
#End Region
End Class
End Namespace
