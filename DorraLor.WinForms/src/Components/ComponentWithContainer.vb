Imports System.ComponentModel
Imports System.Windows.Forms


Namespace Components ' Komponentenbibliotheksnamespace

''' <summary>
''' Component that remembers the root ContainerControl of the designer host it is sited in, and
''' reports when that changes.
''' </summary>
Public Class ComponentWithContainer
    Inherits Component

    Delegate Sub ChangedContainerControlEventHandler(Sender As ComponentWithContainer, e As EventArgs)

    Public Event ChangedContainerControl As ChangedContainerControlEventHandler

    Private mContainerControl As Control


    Overridable Sub OnChangedContainerControl()

        RaiseEvent ChangedContainerControl(Me, New EventArgs)

    End Sub

    ''' <summary>
    ''' Zugeordnetes Containercontrol
    ''' </summary>


    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ContainerControl As Control
        Get
            Return Me.mContainerControl
        End Get
        Set(value As Control)
            ' Assigning the same reference returns early, so ChangedContainerControl fires only on
            ' a real change.
            If Me.mContainerControl Is value Then Exit Property
            Me.mContainerControl = value
            OnChangedContainerControl()
        End Set
    End Property

    ''' <summary>
    ''' Hier wird der eigentliche Container bestimmt. Dies kann je Actionkomponente ein Systemform,
    ''' Xtendercontainer über Editensicht oder Applikationsmenü bis zum Customizingcontainer der Hauptanwendung sein
    ''' </summary>

    Public Overrides Property Site As System.ComponentModel.ISite
        Get
            Return MyBase.Site
        End Get
        Set(value As System.ComponentModel.ISite)
            If MyBase.Site Is value Then Exit Property
            MyBase.Site = value
            ' A Nothing site, as when the component is removed from a host, clears
            ' ContainerControl.
            Dim NewContainControl As Control = Nothing
            If Not value Is Nothing Then
                ' A site that does not offer IDesignerHost leaves DesignerHost as Nothing and
                ' ContainerControl as Nothing.
                Dim DesignerHost As System.ComponentModel.Design.IDesignerHost = _
                    DirectCast(value.GetService(GetType(System.ComponentModel.Design.IDesignerHost)), _
                    System.ComponentModel.Design.IDesignerHost)
                Dim RootComponent As IComponent = Nothing
                If DesignerHost IsNot Nothing Then RootComponent = DesignerHost.RootComponent
                ' A root that is not a ContainerControl, such as a plain Component, leaves
                ' ContainerControl as Nothing.
                If TypeOf RootComponent Is System.Windows.Forms.ContainerControl Then
                    NewContainControl = DirectCast(RootComponent, System.Windows.Forms.ContainerControl)
                End If
            End If
            Me.ContainerControl = NewContainControl
        End Set
    End Property

    ''' <summary>
    ''' Ist gesetzt, wenn Komponente auf damit arbeitendem Formular plaziert wurde.
    ''' Wird zurückgesetzt, wenn diese Komponente in andere Komponente (z.B. UserControl) verschoben wird.
    ''' Kann nicht benutzt werden, um Designerhostzustand festzustellen :(
    ''' </summary>
    ''' <returns>True wenn Designer</returns>

    Public ReadOnly Property IsDesignerHosted As Boolean
        Get

            ' Covers the constructor phase in the designer, before any site or container is set.
            If LicenseManager.UsageMode = LicenseUsageMode.Designtime Then
                Return True
            End If

            ' With Off wird nachvollzogen, bis zum höchsten Rootcontrol, welches mit der Type 
            ' DesignerHost geklärt werden muss, ob es sich um Designerbereich handelt
            Dim CurrentControl As Control = Me.ContainerControl
            ' Walks up the parent chain; True as soon as any ancestor is sited in design mode.
            Do Until CurrentControl Is Nothing
                If Not CurrentControl.Site Is Nothing AndAlso CurrentControl.Site.DesignMode Then
                    Return True
                End If
                CurrentControl = CurrentControl.Parent
            Loop
            Return False
        End Get
    End Property

    Public Property Tag As String


End Class

End Namespace
