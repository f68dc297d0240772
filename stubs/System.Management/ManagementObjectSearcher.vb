' Stand-in for Windows' WMI printer classes: serves Win32_Printer from the printer list
' named by the environment variable ZENVAVEX_PRINTERS (one printer name a line, the
' default printer's line starting with "*").
Public Class ManagementObjectSearcher
    Implements IDisposable

    Friend Const DefaultMark As String = "*"
    Private ReadOnly m_strQuery As String

    Public Sub New(ByVal queryString As String)
        m_strQuery = queryString
    End Sub

    Friend Shared ReadOnly Property ListPath() As String
        Get
            Return Environment.GetEnvironmentVariable("ZENVAVEX_PRINTERS")
        End Get
    End Property

    Public Function [Get]() As ManagementObjectCollection
        If Not m_strQuery.Trim.EndsWith("Win32_Printer", StringComparison.OrdinalIgnoreCase) Then
            Throw New NotSupportedException("Only Win32_Printer is served: " & m_strQuery)
        End If
        Dim objPrinters As New List(Of ManagementObject)
        For Each strLine As String In IO.File.ReadAllLines(ListPath)
            If strLine.Trim.Length = 0 Then Continue For
            Dim blnDefault As Boolean = strLine.StartsWith(DefaultMark)
            Dim strName As String = If(blnDefault, strLine.Substring(DefaultMark.Length), strLine)
            objPrinters.Add(New ManagementObject(strName, If(blnDefault, 4L, 0L)))
        Next
        Return New ManagementObjectCollection(objPrinters)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
