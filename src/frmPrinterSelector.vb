Imports System.Management
Public Class frmPrinterSelector
    Private Const mcst_strProgramName As String = "出力プリンタ設定"
    Private Const mcst_intSizeChange As Integer = 44
    '-----------------------------------------------------------------------
    Private m_strBeforeDefaultPrinterName As String     '開始時点の既定のプリンタ
    Private m_blnChanged As Boolean                     'プリンタを変更したかのフラグ
    '-----------------------------------------------------------------------
    Private Sub frmPrinterSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        '   Form がロードされる際にインストールされているプリンタリストを取得する
        '
        Me.Text = mcst_strProgramName
        mfnc_blnGetPrinterName()
    End Sub
    '-------------------------------------------------------------------------------------
    Private Function mfnc_blnGetPrinterName() As Boolean
        '   機能    : インストールされているプリンタドライバーのリストを取得する
        '   返り値  : なし
        '   機能説明: プリンタドライバーのリストを取得する
        '   備考    : WMI を利用して情報を収集している
        '-------------------------------------------------------------------------------------
        'インストールされているプリンタＩＤリストを探す
        Dim objSearch As New ManagementObjectSearcher("Select * from Win32_Printer")
        Dim objCollection As ManagementObjectCollection = objSearch.Get()
        Dim objPrinter As ManagementObject
        For Each objPrinter In objCollection
            Dim lvi As New ListViewItem
            ' Each printer's name becomes one list row in the order WMI returns them, and
            ' mfnc_blnSetDefaultPrinter later counts rows in its own enumeration order to find the
            ' row to select.
            lvi.Text = objPrinter("Name").ToString    'プリンタ名称（$P$N)
            lstPrinter.Items.Add(lvi)
            ' プリンタ選択
            Dim lngAttributes As Long = Convert.ToInt64(objPrinter("Attributes"))
            ' Bit 4 of Win32_Printer Attributes marks the current default printer, so, for
            ' example, an Attributes value of 0x244 gives 0x244 And 4 = 4 and that row is
            ' pre-selected.
            If (lngAttributes And 4) = 4 Then
                lstPrinter.Items(lstPrinter.Items.Count - 1).Selected = True
                ' The starting default is kept so that gsub_setDefaultPrinter(False) can restore
                ' it and the changed flag can be computed against it.
                m_strBeforeDefaultPrinterName = objPrinter("Name").ToString    'プリンタ名称（$P$N)
            End If
            objPrinter.Dispose()
        Next
        objCollection.Dispose()
        objSearch.Dispose()
    End Function
    '------------------------------------------------------------------------------------------
    Private Sub frmPrinterSelector_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        '
        '   Form の大きさが変更された際に、部品の大きさを変更する
        '
        Me.lstPrinter.Columns(0).Width = Me.lstPrinter.Width - 21
    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub cmdChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChange.Click
        Dim strMessage As String = ""
        '
        '   選択されたプリンタを標準のプリンタに設定する
        '
        Try
            ' With no row selected, SelectedItems(0) throws, and the Catch shows the failure
            ' message while the form stays open; the form closes only when the default was
            ' actually set.
            If mfnc_blnSetDefaultPrinter(lstPrinter.SelectedItems(0).Text.Trim) Then
                Me.Close()
            End If
        Catch ex As Exception
            strMessage = "通常使用するプリンタの設定変更に失敗しました。"
            MsgBox(strMessage, MsgBoxStyle.Critical, mcst_strProgramName)
        End Try
    End Sub
    '------------------------------------------------------------------------------------------
    Private Function mfnc_blnSetDefaultPrinter(ByVal strPrinterName As String) As Boolean
        '   機能        : プリンタ名称を引数としてデフォルトプリンタを設定する
        '   返り値      : True:  設定が成功
        '                 False: 設定が失敗
        '------------------------------------------------------------------------------------------
        Dim blnRet As Boolean = False
        Dim intIndex As Integer = 0
        ' An empty name, or none when no default printer was found at load, returns False without querying WMI.
        If Len(strPrinterName) > 0 Then
            Try
                'Win32_Printer COMオブジェクトをコレクトする
                Dim objSearch As New ManagementObjectSearcher("Select * from Win32_Printer")
                Dim objCollection As ManagementObjectCollection = objSearch.Get()
                Dim objPrinter As ManagementObject
                ' intIndex counts every printer passed before the match, so it only points at the
                ' right list row if this enumeration matches the order read at load.
                For Each objPrinter In objCollection
                    If CStr(objPrinter("Name")) = strPrinterName Then
                        ' セットする
                        Dim objOutPar As ManagementBaseObject
                        ' SetDefaultPrinter takes no input parameters, and its out-parameters
                        ' object carries returnValue, where 0 means success.
                        objOutPar = objPrinter.InvokeMethod("SetDefaultPrinter", Nothing, Nothing)
                        Dim lngRet As Long = Convert.ToInt64(objOutPar("returnValue"))
                        If lngRet = 0 Then
                            'デフォルト プリンタ設定成功
                            blnRet = True
                            ' The flag is True only when a printer other than the one that was
                            ' default at load is set; re-setting the original default clears it.
                            m_blnChanged = (strPrinterName <> m_strBeforeDefaultPrinterName)
                            ' プリンタ選択
                            Me.lstPrinter.Items(intIndex).Selected = True
                            Exit For
                        Else
                            ' A nonzero returnValue stops the search with blnRet still False, so
                            ' the caller reports failure.
                            Exit For
                        End If
                    End If
                    intIndex += 1
                Next
                objCollection.Dispose()
                objSearch.Dispose()
            Catch ex As Exception
            End Try
        End If
        ' Any WMI or list exception is swallowed by the empty Catch above, which also skips the
        ' Dispose calls, so failures reach callers only as False.
        Return blnRet
    End Function
    '------------------------------------------------------------------------------------------
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The property exposes m_blnChanged, which only a successful mfnc_blnSetDefaultPrinter call
    ''' updates; it stays False if nothing was changed.
    ''' </summary>
    Public ReadOnly Property Chenged() As Boolean
        Get
            Return m_blnChanged
        End Get
    End Property
    '------------------------------------------------------------------------------------------
    Public Sub gsub_setDefaultPrinter(ByVal blnCommit As Boolean)
        'デフォルトプリンタを変更する
        Dim strMessage As String = ""
        ' True applies the currently selected row without trimming its text, while False reapplies
        ' the default recorded at load.
        If blnCommit Then
            ' Unlike cmdChange_Click, there is no Try here, so an empty selection throws to the
            ' caller instead of showing the message.
            If mfnc_blnSetDefaultPrinter(lstPrinter.SelectedItems(0).Text) = False Then
                strMessage = "通常使用するプリンタの設定変更に失敗しました。"
                MsgBox(strMessage, MsgBoxStyle.Critical, mcst_strProgramName)
            End If

        Else
            ' When no default printer was found at load, the recorded name is empty, so this
            ' branch always shows the failure message.
            If mfnc_blnSetDefaultPrinter(m_strBeforeDefaultPrinterName) = False Then
                strMessage = "通常使用するプリンタの設定変更に失敗しました。"
                MsgBox(strMessage, MsgBoxStyle.Critical, mcst_strProgramName)
            End If
        End If
    End Sub
End Class
