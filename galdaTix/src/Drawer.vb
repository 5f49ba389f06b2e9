' DO_Draw passes Args to OnBeforeCreateDrawingObjects and returns Nothing if Cancel comes back
' set; otherwise it delegates to the held Intern.Drawer, as DO_DrawException always does.
Imports galdaTix.Base
Imports galdaTix.Publics.Events

Public Class Drawer

    Dim Dr As New Intern.Drawer

    Function DO_Draw(Args As DrawArguments) As Draw.CDrawObjects

        Dim e_B = New eBeforeCreateDrawingObjects(Args)
        OnBeforeCreateDrawingObjects(Me, e_B)
        If e_B.Cancel Then Return Nothing

        DO_Draw = Dr.DO_Draw(Args)


    End Function
    Function DO_DrawException(Size As SizeF, Ex As Exception, MessagesOnly As Boolean) As Draw.CDrawObjects

        Return Dr.DO_DrawException(Size, Ex, MessagesOnly)

    End Function
End Class
