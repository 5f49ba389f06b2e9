Option Strict On
Option Explicit On
Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.CompilerServices


Namespace Extensions


    Public Module ExtensionsComponent


        ''' <summary>
        ''' Gibt den Namen von einem Component zurück.
        ''' Der Name kommt aus der Site des Components (z.B. im Designer).
        ''' Ist keine Site vorhanden, ist er String.Empty.
        ''' </summary>
        ''' <param name="Comp">Der Comp desses's Name gewünscht wird. Kein Nothing</param>
        <Extension()>
        Public Function Name(Comp As Component) As String
            Dim Value As String = ""
            ' Without a Site the result is an empty string, and Comp must not be Nothing.
            If Comp.Site IsNot Nothing Then
                ' im Designer haben die Components, befinden sich in einer Site, sobald sie im IDE sichtbar sind
                Value = Comp.Site.Name
            End If
            Return Value
        End Function


        <Extension()>
        Public Function GetDesignMode(Component As Component) As Boolean

            Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
            Dim t As Type = Component.GetType
            ' DesignMode is protected on Component, so it is read by reflection, and it is True
            ' only while the component is sited in design mode.
            Dim pi As PropertyInfo = (t).GetProperty("DesignMode", Flags)
            Return CBool(pi.GetValue(Component, Nothing))

        End Function

    End Module


End Namespace
