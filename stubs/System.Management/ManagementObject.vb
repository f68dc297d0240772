' Stand-in for Windows' WMI printer classes: one Win32_Printer, with its SetDefaultPrinter method.
Public Class ManagementObject
    Inherits ManagementBaseObject

    ' Win32 error for a printer name that is not installed.
    Private Const ERROR_INVALID_PRINTER_NAME As UInteger = 1801

    Friend Sub New(ByVal strName As String, ByVal lngAttributes As Long)
        m_objProperties("Name") = strName
        m_objProperties("Attributes") = CUInt(lngAttributes)
    End Sub

    Public Function InvokeMethod(ByVal methodName As String, ByVal inParameters As ManagementBaseObject, ByVal options As Object) As ManagementBaseObject
        If methodName <> "SetDefaultPrinter" Then
            Throw New NotSupportedException("Win32_Printer has no method " & methodName)
        End If
        Dim objResult As New ManagementBaseObject
        objResult.m_objProperties("returnValue") = SetDefaultPrinter(CStr(Me("Name")))
        Return objResult
    End Function

    ' Rewrites the printer list so that exactly this printer is marked as the default.
    Private Shared Function SetDefaultPrinter(ByVal strName As String) As UInteger
        Dim strNames As List(Of String) = New ManagementObjectSearcher("Select * from Win32_Printer").Get() _
            .Cast(Of ManagementObject).Select(Function(p) CStr(p("Name"))).ToList()
        If Not strNames.Contains(strName) Then Return ERROR_INVALID_PRINTER_NAME
        IO.File.WriteAllLines(ManagementObjectSearcher.ListPath,
            strNames.Select(Function(n) If(n = strName, ManagementObjectSearcher.DefaultMark & n, n)))
        Return 0
    End Function
End Class
