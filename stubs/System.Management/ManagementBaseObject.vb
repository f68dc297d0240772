' Stand-in for Windows' WMI printer classes: an object's named properties.
Public Class ManagementBaseObject
    Implements IDisposable

    Friend ReadOnly m_objProperties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
        Get
            Return m_objProperties(propertyName)
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
