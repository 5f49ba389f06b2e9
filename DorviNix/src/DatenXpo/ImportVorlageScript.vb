' Stores one script attached to an import template (ImportVorlage) as a persistent XPO record in
' table tbImportVorlageScript. A record holds the script's name, the class and sub to call, the
' code as text and as bytes, free info, a use flag and a validity flag. AfterConstruction gives
' new records their defaults. GetScriptsToUse narrows a template's script collection to the
' records flagged for use. Infotext supplies a short display label.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports DorraLor.Xpo
Imports DorraLor.Interfaces
Imports DorraLor.Attr
Imports DorraLor.Extensions

Namespace DatenXpo

    <Description("Scripte")>
    <Persistent("tbImportVorlageScript")>
    Public Class ImportVorlageScript
        Inherits RsXPObjectId
        Implements IInfoText

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Runs only for newly created objects. After these assignments the class name is
        ''' "DoSomething", the sub is "Start", and both Use and IsValid are False.
        ''' </summary>
        Public Overrides Sub AfterConstruction()
            _Use = True
            _ClassName = "DoSomething"
            _FunctionCallName = "Start"

            _Use = False
            _IsValid = False
        End Sub

        ''' <summary>
        ''' This is the reference to the parent template. The XPO association name must match the
        ''' one on the ImportVorlage side. The index is non-unique because one template can own many
        ''' scripts.
        ''' </summary>
        <IndexedAttribute(Unique:=False)>
        <Display(Name:="Vorlage")>
        <Daten.BindingFieldName("ImportVorlageId!")>
        <DevExpress.Xpo.Association("ImportVorlage-ImportVorlageScript")>
        Public Property ImportVorlageId As ImportVorlage


        <Size(100)>
        <Display(Name:="Name Script", ShortName:="Name",
                 Description:="der Name des Scriptes")>
        Public Property ScriptName As String

        <Size(100)>
        <Display(Name:="Name Klasse", ShortName:="Klasse",
                 Description:="der Name der Klasse des Scriptes, die die aufzurufende Sub enthält")>
        Public Property ClassName As String

        <Size(100)>
        <Display(Name:="Name Sub", ShortName:="Sub",
                 Description:="der Name der aufzurufenden Funktion in der Klasse des Scriptes")>
        Public Property FunctionCallName As String

        ''' <summary>
        ''' SizeAttribute.Unlimited maps to an unlimited text column. The code text is read-only in
        ''' the editor and gets no grid column.
        ''' </summary>
        <Size(SizeAttribute.Unlimited)>
        <Display(Name:="Script", ShortName:="Script",
                 Description:="der Programmcode des Scriptes")>
        <[ReadOnly](True)>
        <Daten.GridColumnInfo(Create:=False)>
        Public Property ScriptText As String

        ''' <summary>
        ''' The byte form of the script is hidden from both the editor and the grid, so it can only
        ''' be set in code.
        ''' </summary>
        <Daten.EditorInfo(Create:=False)>
        <Daten.GridColumnInfo(Create:=False)>
        Public Property ScriptBlob As Byte()

        <Size(SizeAttribute.Unlimited)>
        <Display(Name:="weitere Infos", ShortName:="weitere Infos",
                 Description:="weitere Infos zu diesem Datensatz")>
        Public Property Info As String

        <Display(Name:="nutzen", ShortName:="nu",
                 Description:="diesen Datensatz nutzen")>
        Public Property Use As Boolean

        ''' <summary>
        ''' The UI cannot change this flag. Its description says it reports whether the script
        ''' compiled without errors.
        ''' </summary>
        <[ReadOnly](True)>
        <Display(Name:="ist OK", ShortName:="Ok",
                 Description:="gibt an, ob das Script fehlerfrei compiliert wurde")>
        Public Property IsValid As Boolean


        ''' <summary>
        ''' Builds a collection from Scripts through CreateNewCollection with the criteria Use =
        ''' True. Only records flagged for use are selected.
        ''' </summary>
        Public Shared Function GetScriptsToUse(Scripts As XPCollection(Of ImportVorlageScript)) As XPCollection(Of ImportVorlageScript)
            Return Scripts.CreateNewCollection(New BinaryOperator(NameOf(ImportVorlageScript.Use), True), False)
        End Function


        ''' <summary>
        ''' For example, ScriptName "Import1" with Id 5 gives "Import1 (Id=5)".
        ''' </summary>
        Public ReadOnly Property Infotext As String Implements IInfoText.Infotext
            Get
                Return $"{ScriptName} (Id={Id})"
            End Get
        End Property

    End Class

End Namespace
