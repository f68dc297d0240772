' Stand-in for Windows' WMI printer classes: the printers that ManagementObjectSearcher.Get() read.
Public Class ManagementObjectCollection
    Implements IEnumerable, IDisposable

    Private ReadOnly m_objItems As List(Of ManagementObject)

    Friend Sub New(ByVal objItems As List(Of ManagementObject))
        m_objItems = objItems
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return m_objItems.GetEnumerator()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
