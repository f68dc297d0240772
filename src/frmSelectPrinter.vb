' Lets the user pick the Windows default printer through WMI's Win32_Printer class and confirms or
' undoes the change when the form closes. At load the printer list is filled and the current
' default is recorded in m_strBeforeDefaultPrinterName and lblBeforePrinterName. Each successful
' change writes the new name to lblChangePrinterName, and mfnc_blnSetDefaultPrinter recomputes
' m_blnChanged by comparing the two labels. FormClosing and gsub_setDefaultPrinter use the
' recorded original name to restore the old default. Chenged exposes the flag to the caller.
Imports System.Management


Public Class frmSelectPrinter

    Private Const mcst_strProgramName As String = "デフォルトプリンタ変更"
    Private Const mcst_intSizeChange As Integer = 44

    ''選択される前の状態のデフォルトプリンタの名前が入ります。
    Private m_strBeforeDefaultPrinterName As String
    ''' <summary>
    ''' Kept in step with the labels by mfnc_blnSetDefaultPrinter. It is True only when a changed
    ''' name exists and differs from the original name.
    ''' </summary>
    Private m_blnChanged As Boolean


    Private Sub frmSelectPrinter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim strMessage As String = ""

        ' Prompts appear only after a successful change to a different printer. Restoring the
        ' original makes both labels equal, so closing again asks nothing.
        If lblChangePrinterName.Text.Length > 0 And lblChangePrinterName.Text <> lblBeforePrinterName.Text Then
            ' With optRollback checked, the user is asked only whether to restore. Answering No,
            ' or a failed restore, cancels the close, so the form stays open.
            If optRollback.Checked Then

                strMessage = "変更したデフォルトプリンタの設定を元の状態に戻します。" & vbCrLf & "よろしいですか？"
                If MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, mcst_strProgramName) = MsgBoxResult.Yes Then
                    If Not mfnc_blnSetDefaultPrinter(m_strBeforeDefaultPrinterName) Then
                        'ロールバックの失敗
                        strMessage = "通常使用するプリンタの設定変更に失敗しました。"
                        MsgBox(strMessage, MsgBoxStyle.Critical, mcst_strProgramName)
                        e.Cancel = True
                    End If
                Else
                    e.Cancel = True
                End If

            Else

                ' Otherwise the user is first asked whether to keep the change. Declining leads to
                ' the restore question, and declining that as well cancels the close.
                strMessage = "変更したデフォルトプリンタの設定をこのまま適用します。" & vbCrLf & "よろしいですか？"
                If MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, mcst_strProgramName) <> MsgBoxResult.Yes Then
                    strMessage = "変更したデフォルトプリンタの設定を元の状態に戻します。" & vbCrLf & "よろしいですか？"
                    If MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, mcst_strProgramName) = MsgBoxResult.Yes Then
                        If Not mfnc_blnSetDefaultPrinter(m_strBeforeDefaultPrinterName) Then
                            'ロールバックの失敗
                            strMessage = "通常使用するプリンタの設定変更に失敗しました。"
                            MsgBox(strMessage, MsgBoxStyle.Critical, mcst_strProgramName)
                            e.Cancel = True
                        End If
                    Else
                        e.Cancel = True
                    End If
                End If

            End If
        End If

    End Sub


    Private Sub frmSelectPrinter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = mcst_strProgramName

        ' This must run before any change so that the original default is known for later
        ' rollbacks.
        mfnc_blnGetPrinterName()
    End Sub


    Private Function mfnc_blnGetPrinterName() As Boolean

        Dim queryString As String = ""
        Dim query As ManagementObjectSearcher
        Dim queryCollection As ManagementObjectCollection
        Dim queryItem As ManagementObject
        Dim objItem As ListViewItem
        Dim lngAttributes As Long

        queryString = "Select * from Win32_Printer"
        query = New ManagementObjectSearcher(queryString)
        queryCollection = query.Get()

        For Each queryItem In queryCollection

            objItem = New ListViewItem()
            objItem.Text = queryItem.Item("Name").ToString()
            lstPrinter.Items.Add(objItem)

            lngAttributes = Convert.ToInt64(queryItem.Item("Attributes"))
            ' Win32_Printer sets bit &H4 of Attributes on the default printer. For example, an
            ' Attributes value of &HC gives &HC And &H4 = &H4, so that row is selected and
            ' recorded.
            If (lngAttributes And &H4) = &H4 Then
                'デフォルトプリンタ
                lstPrinter.Items(lstPrinter.Items.Count - 1).Selected = True
                ' If no printer carries the bit, this field stays unset and any later restore
                ' returns False at the length check.
                m_strBeforeDefaultPrinterName = queryItem.Item("Name").ToString()
                lblBeforePrinterName.Text = m_strBeforeDefaultPrinterName
            End If

            queryItem.Dispose()

        Next

        queryCollection.Dispose()
        query.Dispose()


    End Function



    Private Sub frmSelectPrinter_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Widens the single column to follow the list as the form is resized.
        lstPrinter.Columns(0).Width = lstPrinter.Width - 21
    End Sub

    Private Sub cmdBig_Click(sender As Object, e As EventArgs) Handles cmdBig.Click
        ' Each click grows the form by 44 pixels, and cmdSmall shrinks it by the same amount.
        Me.Height = Me.Height + mcst_intSizeChange
    End Sub

    Private Sub cmdSmall_Click(sender As Object, e As EventArgs) Handles cmdSmall.Click
        Me.Height = Me.Height - mcst_intSizeChange
    End Sub

    Private Sub cmdChange_Click(sender As Object, e As EventArgs) Handles cmdChange.Click

        Dim strMessage As String = ""

        If lstPrinter.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' The trimmed item text must exactly equal the WMI Name for the search to match.
        If mfnc_blnSetDefaultPrinter(lstPrinter.SelectedItems(0).Text.Trim) Then
            strMessage = "通常使用するプリンタを変更しました。"
            MsgBox(strMessage, MsgBoxStyle.Information, mcst_strProgramName)
        Else
            strMessage = "通常使用するプリンタの設定変更に失敗しました。"
            MsgBox(strMessage, MsgBoxStyle.Critical, mcst_strProgramName)
        End If

    End Sub

    Private Function mfnc_blnSetDefaultPrinter(ByVal strPrinterName As String) As Boolean

        Dim queryString As String = ""
        Dim query As ManagementObjectSearcher
        Dim queryCollection As ManagementObjectCollection
        Dim queryItem As ManagementObject
        Dim outParameters As ManagementBaseObject
        Dim returnValue As Long
        Dim intPrinterNameIndex As Integer = 0
        Dim blnRet As Boolean = False

        ' An empty name, or none when no default printer was found at load, returns False without querying WMI.
        If Len(strPrinterName) > 0 Then
            Try
                queryString = "Select * from Win32_Printer"
                query = New ManagementObjectSearcher(queryString)
                queryCollection = query.Get()

                ' Exit For on a match skips the increment below, so intPrinterNameIndex is the
                ' matched printer's position in enumeration order.
                For Each queryItem In queryCollection
                    If CStr(queryItem.Item("Name")) = strPrinterName Then

                        ' The method is called with no arguments. A returnValue of 0 means
                        ' success, and any other value ends the search with False.
                        outParameters = queryItem.InvokeMethod("SetDefaultPrinter", Nothing, Nothing)
                        returnValue = Convert.ToInt64(outParameters.Item("returnValue"))
                        If returnValue <> 0 Then
                            'エラー
                            Exit For
                        Else
                            blnRet = True
                            ' This label is what FormClosing, the m_blnChanged test and
                            ' gsub_setDefaultPrinter treat as the applied printer.
                            lblChangePrinterName.Text = strPrinterName
                            '4890グローリオの場合は、項番2と3が同じで
                            '項番を使ってdefault printerがチェックできないため、
                            'ListView内のインデックス番号と項番のインデックスが同じと考える。
                            lstPrinter.Items(intPrinterNameIndex).Selected = True
                            Exit For
                        End If
                    End If

                    intPrinterNameIndex = intPrinterNameIndex + 1
                Next
                queryCollection.Dispose()
                query.Dispose()

                ' Example: after a rollback to the original printer, both labels hold the same
                ' name, so the flag becomes False.
                If lblChangePrinterName.Text.Length > 0 And lblChangePrinterName.Text <> lblBeforePrinterName.Text Then
                    m_blnChanged = True
                Else
                    m_blnChanged = False
                End If
            Catch ex As Exception

            End Try


        End If

        Return blnRet

    End Function

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        ' Closing goes through FormClosing, so the keep or restore prompts apply here too.
        Me.Close()

    End Sub
    '
    '   プロパティの定義
    '   メソッド名:Chenged
    '   機能:デフォルトプリンターが変更されたか
    '   戻り値:変更されればTrueを返す
    '   引数:
    '
    ReadOnly Property Chenged() As Boolean
        Get
            Chenged = m_blnChanged
        End Get
    End Property
    ''' <summary>
    ''' Lets calling code commit or restore without the closing dialogs. Commit reapplies the name
    ''' in lblChangePrinterName, and False restores the recorded original name. Only a failure is
    ''' reported.
    ''' </summary>
    Public Sub gsub_setDefaultPrinter(ByVal blnCommit As Boolean)
        Dim strMessage As String = ""
        'デフォルトプリンターの設定を行う
        If blnCommit Then
            'デフォルトプリンターを変更する
            If Not mfnc_blnSetDefaultPrinter(lblChangePrinterName.Text) Then
                'このまま適用の失敗
                strMessage = "通常使用するプリンタの設定変更に失敗しました。"
                MsgBox(strMessage, MsgBoxStyle.Critical, mcst_strProgramName)
            End If
        Else
            'デフォルトプリンターを元に戻す
            If Not mfnc_blnSetDefaultPrinter(m_strBeforeDefaultPrinterName) Then
                'ロールバックの失敗
                strMessage = "通常使用するプリンタの設定変更に失敗しました。"
                MsgBox(strMessage, MsgBoxStyle.Critical, mcst_strProgramName)
            End If
        End If

    End Sub
#Region " コンストラクタ処理 "

    ''' <summary>
    ''' コンストラクタ処理
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        lblBeforePrinterName.Text = ""
        ' Both labels start empty so that the closing check sees no change until a set succeeds.
        lblChangePrinterName.Text = ""

    End Sub

#End Region

End Class
