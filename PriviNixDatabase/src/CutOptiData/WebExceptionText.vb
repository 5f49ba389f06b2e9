' Stores numbered web error texts in the XPO table tbWebExceptionText. Each record holds a short
' text, a description of any length and a Use flag that switches the record on or off. Each setter
' hands the new value, its backing field and the property name to the base class's ValueSet.
' GetItemByErrorNumber returns the active record for a given number.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations

Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo

Imports DorraLor.Attr.Daten
Imports DorraLor.Extensions
Imports DorraLor.Xpo
Namespace CutOptiData
    <BasisData(GroupName:="Basisdaten", Mode:=BasisDataAttribute.ModeEnum.TabOnly, SortInfoInGroup:="a0")>
    <Description("Web-FehlerTexte")>
    <Persistent("tbWebExceptionText")>
    Public Class WebExceptionText
        Inherits RsXPObjectId

#Region " Konstruktor "
        Public Sub New()
        End Sub

        Public Sub New(ByVal session As Session)
            MyBase.New(session)

            'This constructor is used when an object is loaded from a persistent storage.
            'Do not place any code here or place it in OnLoaded.
        End Sub

        ''' <summary>
        ''' XPO calls this only for newly created objects, not for objects loaded from storage, so
        ''' default values belong here rather than in the session constructor.
        ''' </summary>
        Public Overrides Sub AfterConstruction()
            MyBase.AfterConstruction()

            ' Place here your initialization code.
        End Sub

#End Region 'Konstruktor

#Region " Properties "

        Private _ErrorNumber As Integer
        <DisplayAttribute(Name:="Nummer", ShortName:="", Description:="")>
        <Indexed(unique:=True, Name:="Idx_WebExceptionText_ErrorNumber")>
        Public Property ErrorNumber As Integer
            Get
                Return _ErrorNumber
            End Get
            Set(ByVal value As Integer)
                MyBase.ValueSet(value, _ErrorNumber, "ErrorNumber")
            End Set
        End Property

        Private _ErrorText As String
        <DisplayAttribute(Name:="Text", ShortName:="", Description:="")>
        <BindableReadOnly>
        Public Property ErrorText As String
            Get
                Return _ErrorText
            End Get
            Set(ByVal value As String)
                MyBase.ValueSet(value, _ErrorText, "ErrorText")
            End Set
        End Property

        Private _ErrorDescriptions As String
        ''' <summary>
        ''' Unlimited size keeps long descriptions from being cut to XPO's default string column
        ''' length.
        ''' </summary>
        <DisplayAttribute(Name:="Beschreibung", ShortName:="", Description:="")>
        <DevExpress.Xpo.Size(SizeAttribute.Unlimited)>
        Public Property ErrorDescriptions As String
            Get
                Return _ErrorDescriptions
            End Get
            Set(ByVal value As String)
                MyBase.ValueSet(value, _ErrorDescriptions, "ErrorDescriptions")
            End Set
        End Property

        Private _Use As Boolean
        ''' <summary>
        ''' Records with Use set to False are skipped by GetItemByErrorNumber even when their number
        ''' matches.
        ''' </summary>
        <DisplayAttribute(Name:="nutzen", ShortName:="nu", Description:="diesen Datensatz nutzen")>
        Public Property Use As Boolean
            Get
                Return _Use
            End Get
            Set(ByVal value As Boolean)
                MyBase.ValueSet(value, _Use, "Use")
            End Set
        End Property

        Public Overrides ReadOnly Property Caption As String
            Get
                ' For example, number 404 with text "Not Found" gives "404: Not Found"; when
                ' ErrorText is Nothing the result is "404: ".
                Return String.Format("{0}: {1}", ErrorNumber, ErrorText)
            End Get
        End Property

#End Region 'Properties

#Region " Functions "
        Public Shared Function GetItemByErrorNumber(ByVal session As Session, ByVal ErrorNumber As Integer) As WebExceptionText
            Dim oCriteria As CriteriaOperator = Nothing
            ' Both conditions must hold: the record is marked Use and its number equals the
            ' requested one.
            oCriteria.Add_Bool("Use", True)
            oCriteria.Add_Int("ErrorNumber", ErrorNumber, BinaryOperatorType.Equal)
            ' Gives Nothing when the number is absent or its record is disabled.
            Return session.GetObjectByCriteria(Of WebExceptionText)(oCriteria)
        End Function
#End Region 'Functions

    End Class
End Namespace
