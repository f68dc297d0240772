Public Class frmPrinterSelectorTests
    Private Const mcst_strFailed As String = "通常使用するプリンタの設定変更に失敗しました。"

    ' Shows the dialog as a calling program does, running the step inside its modal loop.
    Private Shared Function ShowDialog(ByVal objStep As Action(Of frmPrinterSelector)) As frmPrinterSelector
        Dim dlg As New frmPrinterSelector
        ' Shown fires once the dialog's modal loop is running, so the step can drive its controls;
        ' the step must end by clicking a button that closes the dialog, or ShowDialog never
        ' returns.
        AddHandler dlg.Shown, Sub() objStep(dlg)
        dlg.ShowDialog()
        Return dlg
    End Function

    Private Shared Function List(ByVal dlg As Form) As ListView
        Return CType(dlg.Controls("lstPrinter"), ListView)
    End Function

    Private Shared Sub Click(ByVal dlg As Form, ByVal strButton As String)
        CType(dlg.Controls(strButton), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub Open_ListsPrintersWithDefaultSelected_AndCommitAppliesSelectedRow()
        ' The "*" marks 経理部プリンタ, the second line, as default, so Fax is row 2.
        PrinterList.Write("Office Laser 2F", "*経理部プリンタ", "Fax")
        Dim strRows As String() = Nothing
        Dim strSelected As String = Nothing
        Dim dlg As frmPrinterSelector = ShowDialog(
            Sub(d)
                strRows = List(d).Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
                strSelected = List(d).SelectedItems(0).Text
                ' Selecting Fax and then cancelling leaves the default and Chenged untouched, but
                ' the selection survives for the True call below.
                List(d).Items(2).Selected = True
                Click(d, "cmdCancel")
            End Sub)

        Assert.Equal({"Office Laser 2F", "経理部プリンタ", "Fax"}, strRows)
        Assert.Equal("経理部プリンタ", strSelected)
        Assert.Equal("出力プリンタ設定", dlg.Text)
        Assert.Equal("経理部プリンタ", PrinterList.DefaultPrinter())
        Assert.False(dlg.Chenged)

        ' True applies the row selected in the dialog even after Cancel, turning Fax into the
        ' default.
        dlg.gsub_setDefaultPrinter(True)
        Assert.Equal("Fax", PrinterList.DefaultPrinter())
        dlg.Dispose()
    End Sub

    <Fact>
    Public Sub Change_SetsDefaultAndCloses_AndRestoreUndoesIt()
        PrinterList.Write("*Office Laser 2F", "経理部プリンタ", "Fax")
        Dim dlg As frmPrinterSelector = ShowDialog(
            Sub(d)
                List(d).Items(1).Selected = True
                ' cmdChange both sets the default and closes the dialog, so the assertions below
                ' run after ShowDialog returns.
                Click(d, "cmdChange")
            End Sub)

        Assert.Equal("経理部プリンタ", PrinterList.DefaultPrinter())
        Assert.True(dlg.Chenged)

        ' False restores Office Laser 2F, the default when the dialog opened, and clears Chenged.
        dlg.gsub_setDefaultPrinter(False)
        Assert.Equal("Office Laser 2F", PrinterList.DefaultPrinter())
        Assert.False(dlg.Chenged)
        dlg.Dispose()
    End Sub

    <Fact>
    Public Sub Failures_ShowCriticalMessage()
        PrinterList.Write("*Office Laser 2F", "経理部プリンタ", "Fax")
        Dim blnStayedOpen As Boolean
        ' With no answers given, every box gets OK; leaving the Using block stops the timer.
        Using objAnswers As New MsgBoxAnswers
            Dim dlg As frmPrinterSelector = ShowDialog(
                Sub(d)
                    ' With no selection, cmdChange shows the failure message and leaves the dialog
                    ' open, so Cancel still has to close it.
                    List(d).SelectedItems.Clear()
                    Click(d, "cmdChange")
                    blnStayedOpen = d.Visible
                    List(d).Items(2).Selected = True
                    Click(d, "cmdCancel")
                End Sub)
            Assert.Equal({mcst_strFailed}, objAnswers.Texts)
            Assert.True(blnStayedOpen)

            ' Fax is removed after it was selected, so the commit fails with a second failure
            ' message and Office Laser 2F stays default.
            PrinterList.Write("*Office Laser 2F", "経理部プリンタ")
            dlg.gsub_setDefaultPrinter(True)
            Assert.Equal({mcst_strFailed, mcst_strFailed}, objAnswers.Texts)
            Assert.Equal("Office Laser 2F", PrinterList.DefaultPrinter())
            dlg.Dispose()
        End Using
    End Sub
End Class
