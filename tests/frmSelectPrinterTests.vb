''' <summary>
''' Exercises frmSelectPrinter as a modeless form. Tests change the default through cmdChange, then
''' close the form and answer the questions it asks. They check the message texts recorded by
''' MsgBoxAnswers and the default printer read back by PrinterList. The optCommit radio button
''' decides which closing question comes first. In these tests, closing asks nothing when no change
''' was made or when the default was changed back. The caller-facing Chenged and
''' gsub_setDefaultPrinter are checked against a rewritten list, including a restore that fails.
''' </summary>
Public Class frmSelectPrinterTests
    Private Const mcst_strChanged As String = "通常使用するプリンタを変更しました。"
    Private Const mcst_strFailed As String = "通常使用するプリンタの設定変更に失敗しました。"
    Private Const mcst_strRollback As String = "変更したデフォルトプリンタの設定を元の状態に戻します。" & vbCrLf & "よろしいですか？"
    Private Const mcst_strKeep As String = "変更したデフォルトプリンタの設定をこのまま適用します。" & vbCrLf & "よろしいですか？"

    Private Shared Function ShowForm() As frmSelectPrinter
        Dim frm As New frmSelectPrinter
        frm.Show()
        ' DoEvents lets queued window messages run so the form is fully shown before the test
        ' reads its controls.
        Application.DoEvents()
        Return frm
    End Function

    Private Shared Function List(ByVal frm As Form) As ListView
        Return CType(frm.Controls("lstPrinter"), ListView)
    End Function

    ' Selects the row and clicks 変更, answering the message box; returns the messages shown.
    Private Shared Function Change(ByVal frm As Form, ByVal strPrinter As String) As List(Of String)
        ' First throws if no row has that text, so strPrinter must be a printer that was listed
        ' when the form loaded.
        List(frm).Items.Cast(Of ListViewItem).First(Function(i) i.Text = strPrinter).Selected = True
        Using objAnswers As New MsgBoxAnswers
            ' The message box is modal, so PerformClick returns only after the timer has answered
            ' it from inside its loop; Texts is complete by then.
            CType(frm.Controls("cmdChange"), Button).PerformClick()
            Return objAnswers.Texts
        End Using
    End Function

    ''' <summary>
    ''' Answers are used in the order the boxes appear, and any further box gets OK.
    ''' </summary>
    Private Shared Function CloseForm(ByVal frm As Form, ByVal ParamArray objAnswers As DialogResult()) As List(Of String)
        Using objAnswer As New MsgBoxAnswers(objAnswers)
            frm.Close()
            Application.DoEvents()
            Return objAnswer.Texts
        End Using
    End Function

    <Fact>
    Public Sub Load_ListsPrintersInOrderWithDefaultSelected()
        PrinterList.Write("Office Laser 2F", "*経理部プリンタ", "Fax")
        Dim frm As frmSelectPrinter = ShowForm()

        Assert.Equal({"Office Laser 2F", "経理部プリンタ", "Fax"}, List(frm).Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Assert.Equal("経理部プリンタ", List(frm).SelectedItems(0).Text)
        ' lblBeforePrinterName shows the default printer at load time.
        Assert.Equal("経理部プリンタ", frm.Controls("lblBeforePrinterName").Text)
        Assert.Equal("デフォルトプリンタ変更", frm.Text)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Change_SetsSelectedPrinterAsDefault()
        PrinterList.Write("*Office Laser 2F", "経理部プリンタ", "Fax")
        Dim frm As frmSelectPrinter = ShowForm()

        Assert.Equal({mcst_strChanged}, Change(frm, "Fax"))
        Assert.Equal("Fax", PrinterList.DefaultPrinter())
        Assert.Equal("Fax", frm.Controls("lblChangePrinterName").Text)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Change_FailsWhenPrinterLeftAndDoesNothingWithoutSelection()
        PrinterList.Write("*Office Laser 2F", "経理部プリンタ", "Fax")
        Dim frm As frmSelectPrinter = ShowForm()
        PrinterList.Write("*Office Laser 2F", "経理部プリンタ")

        Assert.Equal({mcst_strFailed}, Change(frm, "Fax"))
        Assert.Equal("Office Laser 2F", PrinterList.DefaultPrinter())
        Assert.Equal("Office Laser 2F", frm.Controls("lblBeforePrinterName").Text)
        Assert.Equal("", frm.Controls("lblChangePrinterName").Text)

        List(frm).SelectedItems.Clear()
        Using objAnswers As New MsgBoxAnswers
            ' With no row selected, the click shows no message at all; DoEvents gives any box a
            ' chance to appear before Texts is checked.
            CType(frm.Controls("cmdChange"), Button).PerformClick()
            Application.DoEvents()
            Assert.Empty(objAnswers.Texts)
        End Using
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Close_RollbackOptionAsksAndRestoresOriginal()
        PrinterList.Write("*Office Laser 2F", "経理部プリンタ", "Fax")
        Dim frm As frmSelectPrinter = ShowForm()
        Change(frm, "Fax")

        ' No to the rollback question cancels the close: the form stays visible and Fax stays
        ' default.
        Assert.Equal({mcst_strRollback}, CloseForm(frm, DialogResult.No))
        Assert.True(frm.Visible)
        Assert.Equal("Fax", PrinterList.DefaultPrinter())

        ' Yes restores Office Laser 2F, the default at load, and the closed modeless form ends up
        ' disposed.
        Assert.Equal({mcst_strRollback}, CloseForm(frm, DialogResult.Yes))
        Assert.True(frm.IsDisposed)
        Assert.Equal("Office Laser 2F", PrinterList.DefaultPrinter())
    End Sub

    <Fact>
    Public Sub Close_WithoutChangeOrAfterChangingBack_AsksNothing()
        PrinterList.Write("*Office Laser 2F", "経理部プリンタ", "Fax")
        Dim frm As frmSelectPrinter = ShowForm()
        Assert.Empty(CloseForm(frm))
        Assert.True(frm.IsDisposed)

        frm = ShowForm()
        Change(frm, "Fax")
        ' Changing back to the load-time default means closing asks no question.
        Change(frm, "Office Laser 2F")
        Assert.Empty(CloseForm(frm))
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub Close_CommitOptionKeepsOrFallsBackToRollbackQuestion()
        PrinterList.Write("*Office Laser 2F", "経理部プリンタ", "Fax")
        Dim frm As frmSelectPrinter = ShowForm()
        ' With optCommit checked, the keep question comes first; No falls through to the rollback
        ' question, where No cancels the close and Yes restores the original.
        CType(frm.Controls("optCommit"), RadioButton).Checked = True
        Change(frm, "Fax")

        Assert.Equal({mcst_strKeep, mcst_strRollback}, CloseForm(frm, DialogResult.No, DialogResult.No))
        Assert.True(frm.Visible)
        Assert.Equal({mcst_strKeep, mcst_strRollback}, CloseForm(frm, DialogResult.No, DialogResult.Yes))
        Assert.True(frm.IsDisposed)
        Assert.Equal("Office Laser 2F", PrinterList.DefaultPrinter())

        frm = ShowForm()
        CType(frm.Controls("optCommit"), RadioButton).Checked = True
        Change(frm, "Fax")
        ' Yes to the keep question closes the form with Fax left as default and no rollback
        ' question.
        Assert.Equal({mcst_strKeep}, CloseForm(frm, DialogResult.Yes))
        Assert.True(frm.IsDisposed)
        Assert.Equal("Fax", PrinterList.DefaultPrinter())
    End Sub

    <Fact>
    Public Sub CallerCalls_ReportChangeRestoreAndResend()
        PrinterList.Write("*Office Laser 2F", "経理部プリンタ", "Fax")
        Dim frm As frmSelectPrinter = ShowForm()
        Change(frm, "Fax")
        Assert.True(frm.Chenged)
        Change(frm, "経理部プリンタ")
        ' Chenged stays True after a second change to another printer that is not the original.
        Assert.True(frm.Chenged)

        ' The list is reset so Office Laser 2F is default again; True re-applies the last chosen
        ' 経理部プリンタ, and False restores the load-time default and clears Chenged.
        PrinterList.Write("*Office Laser 2F", "経理部プリンタ", "Fax")
        frm.gsub_setDefaultPrinter(True)
        Assert.Equal("経理部プリンタ", PrinterList.DefaultPrinter())
        frm.gsub_setDefaultPrinter(False)
        Assert.Equal("Office Laser 2F", PrinterList.DefaultPrinter())
        Assert.False(frm.Chenged)

        ' Office Laser 2F is no longer listed, so the restore fails and shows the failure message
        ' once.
        PrinterList.Write("*Fax", "経理部プリンタ")
        Using objAnswers As New MsgBoxAnswers
            frm.gsub_setDefaultPrinter(False)
            Assert.Equal({mcst_strFailed}, objAnswers.Texts)
        End Using
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Resize_ColumnFollowsListWidth()
        PrinterList.Write("*Office Laser 2F")
        Dim frm As frmSelectPrinter = ShowForm()
        frm.Width += 100
        Application.DoEvents()

        ' After a resize, the single column is the list's width less 21 pixels, and cmdBig and
        ' cmdSmall stay hidden.
        Assert.Equal(List(frm).Width - 21, List(frm).Columns(0).Width)
        Assert.False(frm.Controls("cmdBig").Visible)
        Assert.False(frm.Controls("cmdSmall").Visible)
        frm.Dispose()
    End Sub
End Class
