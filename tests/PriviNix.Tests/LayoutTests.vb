Imports System.Drawing
Imports System.Windows.Forms
Imports DorraLor.Xpo.Daten
Imports PriviNix
Imports Xunit

Public Class LayoutTests

    ''' <summary>
    ''' Runs the message loop 20 times with 10 ms pauses, about 200 ms in all, so show, move and
    ''' close events are processed before the next assertion.
    ''' </summary>
    Private Shared Sub Pump()
        For i = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    <Fact>
    Public Sub MainWindowLayoutIsSavedRestoredAndReset()
        ' Each test gets its own temporary database, and Startup.Init runs before any form is
        ' created.
        Dim Db As New ProgramDatabase(DatabaseTests.TempDatabase())
        Startup.Init(Db)
        Dim Moved As New Rectangle(120, 130, 520, 410)
        Using First As New MainForm With {.Database = Db}
            ' Bounds read before Show are the default position; the third window must return to
            ' them once the stored layout is deleted.
            Dim Standard = First.Bounds
            First.Show() : Pump()
            First.Bounds = Moved : Pump()
            First.Close()
            ' Closing the first window must have stored a layout row under the key "MainForm".
            Assert.NotNull(tbUserLayout.LayoutLoad(Db.Session, "MainForm"))

            Using Second As New MainForm With {.Database = Db}
                Second.Show() : Pump()
                Assert.Equal(Moved, Second.Bounds)
                ' Calls the delete click handler of the layout entry that belongs to the form
                ' itself, with no sender.
                Second.Layouts.UseComponents.ItemByComponent(Second).DoClickDelete(Nothing, EventArgs.Empty)
                Second.Close()
            End Using
            ' After the delete no row is left, so the third window opens with the default bounds
            ' instead of Moved.
            Assert.Null(tbUserLayout.LayoutLoad(Db.Session, "MainForm"))
            Using Third As New MainForm With {.Database = Db}
                Third.Show() : Pump()
                Assert.Equal(Standard, Third.Bounds)
                Third.Close()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LayoutProviderJoinsTheComponentsOfAFormAtRuntime()
        ' Adding the provider to a Container sets its Container; with no form around,
        ' ContainerControl stays Nothing.
        Using Components As New System.ComponentModel.Container
            Dim Provider As New DorraLor.AutoLayoutProvider.AutoLayoutProvider
            Components.Add(Provider)
            Assert.Same(Components, Provider.Container)
            Assert.Null(Provider.ContainerControl)
        End Using
    End Sub

    <Fact>
    Public Sub SplitterPlaceIsSavedOnClosingAndRestored()
        Startup.Init(New ProgramDatabase(DatabaseTests.TempDatabase()))
        ' Builds the same form twice. SetAutoLayout and ContainerControl are set between BeginInit
        ' and EndInit, and the fixed key "Teilen.Split" with mode Key lets the second instance
        ' find the entry that the first one stored.
        Dim Open = Function() As (Form, SplitContainer, DorraLor.AutoLayoutProvider.AutoLayoutProvider)
                       Dim F As New Form With {.Name = "Teilen", .Size = New Size(600, 400)}, Split As New SplitContainer With {.Name = "Split", .Dock = DockStyle.Fill}
                       Dim Provider As New DorraLor.AutoLayoutProvider.AutoLayoutProvider
                       Provider.BeginInit()
                       F.Controls.Add(Split)
                       Provider.ContainerControl = F
                       Provider.SetAutoLayout(Split, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("Teilen.Split", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Key, "Teiler", True))
                       Provider.EndInit()
                       F.Show() : Pump()
                       Return (F, Split, Provider)
                   End Function
        Dim First = Open()
        Dim Standard = First.Item2.SplitterDistance
        ' 333 must differ from the default, which is checked below, or the restore could pass
        ' without anything having been stored.
        First.Item2.SplitterDistance = 333 : Pump()
        ' Close stores the splitter place, and Dispose frees the first form before the second one
        ' is built.
        First.Item1.Close() : First.Item1.Dispose()
        Dim Second = Open()
        Assert.NotEqual(333, Standard)
        Assert.Equal(333, Second.Item2.SplitterDistance)
        ' DoLayoutRestore returns the components it restored, here only the SplitContainer.
        Assert.Equal(New System.ComponentModel.Component() {Second.Item2}, Second.Item3.DoLayoutRestore())
        Second.Item1.Dispose()
    End Sub

    <Fact>
    Public Sub CompletePathKeysOfUnkeyedComponentsDiffer()
        Using F As New Form With {.Name = "Pfad"}
            Dim A As New SplitContainer With {.Name = "A"}, B As New SplitContainer With {.Name = "B"}
            F.Controls.AddRange({A, B})
            Dim Provider As New DorraLor.AutoLayoutProvider.AutoLayoutProvider
            Provider.BeginInit()
            Provider.ContainerControl = F
            For Each S In {A, B}
                ' Both splitters get an empty key with mode CompletePath, so each key is derived
                ' from the component's place in the form; two siblings must still end up with
                ' different keys.
                Provider.SetAutoLayout(S, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.CompletePath, "", False))
            Next
            Provider.EndInit()
            Assert.NotEqual(Provider.UseComponents(A).KeyReal, Provider.UseComponents(B).KeyReal)
        End Using
    End Sub

End Class
