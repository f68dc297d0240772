' A calling program's part: shows the printer dialog, reports whether the default printer
' changed, and restores the default printer from before the dialog when it did.
Module Program
    Sub Main()
        Dim dlg As New frmPrinterSelector
        dlg.ShowDialog()
        Console.WriteLine("Chenged: " & dlg.Chenged)
        If dlg.Chenged Then
            dlg.gsub_setDefaultPrinter(False)
        End If
    End Sub
End Module
