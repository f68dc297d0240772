Imports System.Reflection

''' <summary>
''' Writes the printer list that the WMI stand-in serves, and reads back its default printer.
''' </summary>
Friend Module PrinterList
    Public Sub Write(ByVal ParamArray strLines As String())
        Dim strPath As String = IO.Path.Combine(IO.Path.GetTempPath(), "zenvavex-printers-test.txt")
        IO.File.WriteAllLines(strPath, strLines)
        Environment.SetEnvironmentVariable("ZENVAVEX_PRINTERS", strPath)
    End Sub

    Public Function DefaultPrinter() As String
        Return IO.File.ReadAllLines(Environment.GetEnvironmentVariable("ZENVAVEX_PRINTERS")).Single(Function(s) s.StartsWith("*")).Substring(1)
    End Function
End Module

''' <summary>
''' Answers the modal message boxes that the forms open, from inside their modal loop, in the
''' order given (OK once the answers run out), and records each message's text. Mono's message
''' box keeps its text in msgbox_text, and its buttons carry their answer as their text.
''' </summary>
Friend Class MsgBoxAnswers
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly m_objAnswers As Queue(Of DialogResult)
    Private WithEvents m_objTimer As New Timer With {.Interval = 50}

    Public Sub New(ByVal ParamArray objAnswers As DialogResult())
        m_objAnswers = New Queue(Of DialogResult)(objAnswers)
        m_objTimer.Start()
    End Sub

    Private Sub m_objTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_objTimer.Tick
        Dim frmBox As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible)
        If frmBox Is Nothing Then Exit Sub
        Texts.Add(CStr(frmBox.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frmBox)))
        Dim objAnswer As DialogResult = If(m_objAnswers.Count > 0, m_objAnswers.Dequeue(), DialogResult.OK)
        frmBox.Controls.OfType(Of Button).First(Function(b) b.Text = objAnswer.ToString()).PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_objTimer.Dispose()
    End Sub
End Class
