''' <summary>
''' Groups three text values that the constructor sets together; all three fields stay public and
''' writable afterwards.
''' </summary>
Public Class ErrorSAT

    Public evento As String = ""
    Public mensaje As String = ""
    Public observaciones As String = ""

    Sub New(ByVal eve As String, ByVal msg As String, ByVal obs As String)
        evento = eve
        mensaje = msg
        observaciones = obs
    End Sub
End Class
