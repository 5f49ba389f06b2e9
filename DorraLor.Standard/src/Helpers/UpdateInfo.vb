Imports DorraLor.Extensions

Namespace Helpers

    ''' <summary>
    ''' Counts added, modified, deleted and unchanged items under a caption, with optional nested
    ''' entries for details, and renders them as text.
    ''' </summary>
    Public Class UpdateInfo
        Implements ICloneable


        Public Sub New()
        End Sub
        Public Sub New(ByVal Info As String)
            Me.Info = Info
        End Sub

        Public Property Info As String = ""
        ''' <summary>
        ''' Labels that GetText writes in front of each count.
        ''' </summary>
        Public Property AddedText As String = "neu"
        Public Property ModifiedText As String = "geändert"
        Public Property DeletedText As String = "gelöscht"
        Public Property KeepedText As String = "unverändert"
        Public Property Added As Integer = 0
        Public Property Modified As Integer = 0
        Public Property Deleted As Integer = 0
        Public Property Keeped As Integer = 0
        Private _DetailInfos As UpdateInfoLst
        ''' <summary>
        ''' Created on first read; GetText checks the field instead, so rendering never creates an
        ''' empty list.
        ''' </summary>
        Public ReadOnly Property DetailInfos As UpdateInfoLst
            Get
                If _DetailInfos Is Nothing Then _DetailInfos = New UpdateInfoLst()
                Return _DetailInfos
            End Get
        End Property

        ''' <summary>
        ''' Sums only the four counters; Info, the labels and the DetailInfos of the argument are
        ''' not merged.
        ''' </summary>
        Public Sub AddInfo(ByVal Info As UpdateInfo)
            Added += Info.Added
            Modified += Info.Modified
            Deleted += Info.Deleted
            Keeped += Info.Keeped
        End Sub
        Public Sub Reset()
            Added = 0
            Modified = 0
            Deleted = 0
            Keeped = 0
        End Sub
        ''' <summary>
        ''' NurNe0 skips zero counters, AuchKeeped False hides the unchanged count entirely, and
        ''' MitDetails adds the nested text. With the defaults and Added = 3, others 0, the parts
        ''' are Info and 'neu: 3'.
        ''' </summary>
        Public Function GetText(Optional ByVal NurNe0 As Boolean = True, Optional ByVal AuchKeeped As Boolean = True, Optional ByVal Separator As String = vbNewLine, Optional ByVal MitDetails As Boolean = True) As String
            Dim Str As String = ""
            Str.ThRef(Me.Info, Separator)
            ' Not binds tighter than Or, so a line is written when zero counts are wanted or when
            ' this count is non-zero.
            If Not NurNe0 Or Me.Added <> 0 Then Str.ThRef(String.Format("{0}: {1}", Me.AddedText, Me.Added), Separator)
            If Not NurNe0 Or Me.Modified <> 0 Then Str.ThRef(String.Format("{0}: {1}", Me.ModifiedText, Me.Modified), Separator)
            If Not NurNe0 Or Me.Deleted <> 0 Then Str.ThRef(String.Format("{0}: {1}", Me.DeletedText, Me.Deleted), Separator)
            If AuchKeeped And (Not NurNe0 Or Me.Keeped <> 0) Then Str.ThRef(String.Format("{0}: {1}", Me.KeepedText, Me.Keeped), Separator)
            If MitDetails AndAlso _DetailInfos IsNot Nothing Then
                Dim Detail As String = DetailInfos.GetText(NurNe0, AuchKeeped, Separator, True)
                If Detail <> "" Then
                    Str.ThRef("Detaildaten", X2(vbNewLine))
                    Str.ThRef(Detail, vbNewLine)
                End If
            End If
            Return Str
        End Function

#Region "ICloneable"
        ''' <summary>
        ''' Shallow copy: the clone shares the same DetailInfos list.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function
#End Region
    End Class

End Namespace
