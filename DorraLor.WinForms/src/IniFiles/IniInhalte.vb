' Base for settings objects stored as INI values, with change notification and cloning. Subclass
' setters can call Tr1, which raises PropertyChanging and assigns only when the value differs,
' then Tr2 to raise PropertyChanged. Hole_Values collects the marked properties through InIni and
' can filter them by their checksum flag. GetText joins the values into one string, and
' GetCheckSumme hashes that text. Saving and loading go through IniValues.
Imports System.ComponentModel
Imports System.IO
Imports DorraLor.IniFiles
Imports DorraLor.Interfaces

Namespace IniFiles
Public Class IniInhalte

    Implements INotifyPropertyChanging, INotifyPropertyChanged, ICloneable

    ''' <summary>
    ''' Equal values by Object.Equals return False and raise no event, so the setter can skip Tr2.
    ''' On True, the caller must still raise PropertyChanged through Tr2.
    ''' </summary>
    Protected Function Tr1(PropertyName As String, ByRef Prop As Object, Value As Object) As Boolean
        If Object.Equals(Prop, Value) Then
            Return False 'Erzwingung eines PropertyChanged Events durch False führt dazu, dass er auch Property überschreiben kann und dann Event aufruft.
        End If

        RaiseEvent PropertyChanging(Me, New PropertyChangingEventArgs(PropertyName))
        Prop = Value
        Return True
    End Function

    Protected Sub Tr2(PropertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(PropertyName))
    End Sub

    Public Event PropertyChanging(sender As Object, e As PropertyChangingEventArgs) Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged

    Public CR As ICrypt

    Public Sub New()
    End Sub
    Public Sub New(CR As ICrypt)
        Me.CR = CR
    End Sub

    Public Property Filename As String

    Public ReadOnly Property Ini_Exits As Boolean
        Get
            Return File.Exists(Filename)
        End Get
    End Property

    Public Function Hole_Values(InCheckSumme As En.Bool3) As IniValues
        Dim Result As IniValues = InIni.Hole_INI_Values(Me)
        If (InCheckSumme <> En.Bool3.NoMatter) Then
            ' Walks backwards so that RemoveAt cannot shift entries still to be checked. With Yes,
            ' entries flagged InCheckSumme stay. With No, the flag is inverted, so unflagged
            ' entries stay. NoMatter skips the loop.
            For I As Integer = Result.Count - 1 To 0 Step -1
                Dim IV As IniValue = Result(I)
                Dim IsIncheckSumme As Boolean = IV.PropertyAttribut.InCheckSumme
                If InCheckSumme = En.Bool3.No Then IsIncheckSumme = Not IsIncheckSumme
                If Not IsIncheckSumme Then
                    Result.RemoveAt(I)
                End If
            Next
        End If
        Return Result
    End Function

    Public Function GetText(Optional Mit_Key As Boolean = True,
                            Optional Trenn_KeyValue As String = "=",
                            Optional Trenn_Values As String = vbCrLf,
                            Optional InCheckSumme As En.Bool3 = En.Bool3.NoMatter) As String
        Dim IRs As IniValues = Hole_Values(InCheckSumme)

        Dim Result As String = ""
        Dim Erster As Boolean = True
        For Each IR As IniValue In IRs
            ' With the defaults, entries are written as "Key=Value" and joined by CRLF, with no
            ' separator before the first entry or after the last.
            Dim KV As String = If(Mit_Key, IR.Key & Trenn_KeyValue, "")
            If Not Erster Then Result &= Trenn_Values
            Erster = False
            Result &= KV & IR.Value
        Next
        Return Result
    End Function


    Public Overridable Function GetCheckSumme(Optional Mit_Key As Boolean = True,
                                              Optional Trenn_KeyValue As String = "=",
                                              Optional Trenn_Values As String = vbCrLf,
                                              Optional InCheckSumme As En.Bool3 = En.Bool3.Yes) As Integer
        Dim Result As String = GetText(Mit_Key, Trenn_KeyValue, Trenn_Values, InCheckSumme)
        ' Only properties flagged for the checksum feed the hashed text by default, with their
        ' keys included.
        Return Result.GetHashCode
    End Function

    Public Overridable Sub Save_To_File()
        Dim IVs As IniValues = Hole_Values(En.Bool3.NoMatter)
        IVs.Save_To_File(Filename)
    End Sub

    Public Overridable Sub Load_From_File()
        Dim IVs As IniValues = Hole_Values(En.Bool3.NoMatter)
        ' The loaded texts fill the records from Hole_Values. Setze_INI_Values then assigns them,
        ' stopping at the first property it cannot set.
        IVs.Load_From_File(Filename)
        InIni.Setze_INI_Values(Me, IVs, CR)
    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        ' MemberwiseClone is shallow, so the clone shares reference-type values and the current
        ' event subscribers of the original.
        Dim Result As IniInhalte = MyBase.MemberwiseClone
        Result.CR = CR
        Return Result
    End Function


End Class

End Namespace
