''' <summary>
''' Keeps hold of the game process that PTC's Launch has started.
''' </summary>
Public Class AlexProcess
    Private game As Process

    Public Sub New(ByVal game As Process)
        Me.game = game
    End Sub
End Class
