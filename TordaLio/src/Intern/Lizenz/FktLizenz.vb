Namespace Intern.Lizenz

    Friend Class FktLizenz

        ''' <summary>
        ''' Decrypts the hidden texts of the calculation, with the class's standard key.
        ''' </summary>
        Friend Shared ReadOnly CR As New Verschluesseln.CryptTextSimple3Des

    End Class

End Namespace
