Imports System.Drawing
Imports System.Drawing.Design
Imports System.Runtime.Remoting.Messaging
Imports System.Security.Cryptography
Imports System.Windows.Forms

Public Class FktConvert

    ''' <summary>
    ''' Wandelt die Content Ausrichtung in ein StringFormat
    ''' </summary>
    Public Shared Function Content_ContentAlignment_To_StringFormat(ContentAlignment As ContentAlignment) As StringFormat
        'Wandelt die Content Ausrichtung in ein StringFormat 
        'ContentAlignment            StringAlignment   LineAlignment(ControlRH)      Alignment (ControlRW)
        'TopLeft 1                   Near              Near                          0   
        'MiddleLeft 16               Near              Center                        0   
        'BottomLeft 256              Near              Far                           0
        'TopCenter 2                 Center            Near                          1  
        'MiddleCenter 32             Center            Center                        1   
        'BottomCenter 512            Center            Far                           1
        'TopRight 4                  Far               Near                          2   
        'MiddleRight 64              Far               Center                        2   
        'BottomRight 1024            Far               Far                           2
        Dim i As Integer = CInt(Math.Log(ContentAlignment, 2))
        Dim SF As New StringFormat
        ' Rows start at bits 0, 4 and 8, so i \ 4 is the row and i Mod 4 the column. For example,
        ' MiddleRight 64 gives i = 6, Center (1) and Far (2), and BottomCenter 512 gives i = 9,
        ' Far (2) and Center (1).
        SF.LineAlignment = CType(i \ 4, StringAlignment)
        SF.Alignment = CType(i Mod 4, StringAlignment)
        Return SF
    End Function


End Class
