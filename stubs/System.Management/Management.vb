' Stand-in for System.Management: WMI is a Windows service that cannot be had here. Only the
' members clsLanguage calls; there is no management data, so GetInstances finds no instance.
Namespace System.Management

    Public Class ManagementObject
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Inherits Collections.ObjectModel.Collection(Of ManagementObject)
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementClass
        Inherits ManagementObject

        Public ReadOnly Property Path As String

        Public Sub New(ByVal path As String)
            Me.Path = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Return New ManagementObjectCollection
        End Function
    End Class

End Namespace
