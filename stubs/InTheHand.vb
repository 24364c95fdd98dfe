' Stand-in for the InTheHand library: the registration-key check and the device owner's name.
' The check is a licence check: it refuses every key.
Namespace Global.InTheHand
    Public Class Registration
        Public Shared Function Check(ByVal product As Byte(), ByVal key As String) As Boolean
            Return False
        End Function
    End Class

    ''' <summary>
    ''' The device owner's name; here the name of this machine's user.
    ''' </summary>
    Public Class Owner
        Public ReadOnly Property Name() As String
            Get
                Return Environment.UserName
            End Get
        End Property
    End Class
End Namespace
