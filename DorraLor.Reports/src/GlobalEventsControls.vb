' Carries flag-value requests for database subreport properties through a shared event: report
' code fills in the subreport and property name, and subscribers write back Flags, ValuesExclusive
' and TextEditStyle.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports DorraLor.En.Dx
Imports DorraLor.Reports.Components
Imports DevExpress.XtraReports.UI

Public Class GlobalEventsControls

    Public Shared Event GlobalNeedSubReportFlags As EventHandler(Of NeedSubReportFlagsEventArgs)

    Friend Shared Sub OnGlobalNeedSubReportFlags(ByVal Sender As XtraReportBase, ByVal e As NeedSubReportFlagsEventArgs)
        ' The event is shared, so every subscriber in the process sees each request; with no
        ' subscribers the arguments keep their defaults.
        RaiseEvent GlobalNeedSubReportFlags(Sender, e)
    End Sub


    Public Class NeedSubReportFlagsEventArgs
        Inherits EventArgs

        Public ReadOnly Property SubReport As DatabaseSubreport
        Public ReadOnly Property Flagname As String
        Public Property Flags As IEnumerable(Of String)
        Public Property ValuesExclusive As Boolean = True
        Public Property TextEditStyle As TextEditStyles = [TextEditStyles].Standard
        Public ReadOnly Property TypeEvent As EventTyp
        Public ReadOnly Property Context As ITypeDescriptorContext
        Public ReadOnly Property HasFlags As Boolean
            Get
                ' False both when no handler set Flags and when it set an empty sequence.
                If Flags IsNot Nothing Then
                    Return Flags.Count > 0
                Else
                    Return False
                End If
            End Get
        End Property

        Sub New(ByVal SubReport As DatabaseSubreport, ByVal Flagname As String)
            MyBase.New
            Me._SubReport = SubReport
            Me._Flagname = Flagname
            ' This constructor leaves Context as Nothing.
            Me._TypeEvent = [EventTyp].SharedEvent
        End Sub

        Sub New(ByVal Context As ITypeDescriptorContext, ByVal TypeEvent As EventTyp)
            MyBase.New
            Me._TypeEvent = TypeEvent
            Me._Context = Context
            ' TryCast leaves SubReport as Nothing when the edited instance is not a
            ' DatabaseSubreport; Context itself must not be Nothing.
            Me._SubReport = TryCast(Context.Instance, DatabaseSubreport)
            Me._Flagname = Context.PropertyDescriptor.Name
        End Sub

        Enum EventTyp
            SharedEvent
            FlagConverterValuesExclusive
            FlagConverterGetStandardValues
        End Enum
    End Class
End Class
