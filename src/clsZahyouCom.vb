''' <summary>
''' Holds a mutable X, Y pair of Singles, and initialize resets both to zero.
''' </summary>
Public Class clsZahyouCom
    Public X As Single
    Public Y As Single

    Public Sub New()
        X = 0
        Y = 0
    End Sub
    Public Sub initialize()
        X = 0
        Y = 0
    End Sub

End Class
