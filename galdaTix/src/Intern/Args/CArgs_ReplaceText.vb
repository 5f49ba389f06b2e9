' Holds a Drawer and an OptiText, with both masked forms of the text captured whenever Text is
' assigned.
Imports RensaBex.OptiObjects
Imports galdaTix.Base

Namespace Intern.Args
Friend Class CArgs_ReplaceText

    Public Draw As Drawer
    Public Text_Replaced_Std As String
    Public Text_Replaced_Alternativ As String
    Public Property Text() As OptiText
        Get
            Return mText
        End Get
        Set(ByVal value As OptiText)
            ' The masked strings are read only here, so later changes to the OptiText are not seen
            ' until Text is assigned again; Nothing fails at this read.
            mText = value
            Text_Replaced_Std = Text.Text_Masked
            Text_Replaced_Alternativ = Text.Text_Masked_Altenative
        End Set
    End Property
    Private mText As OptiText

    Sub Init(Draw As Drawer, Text As OptiText)
        Me.Draw = Draw
        Me.Text = Text
    End Sub
End Class
End Namespace
