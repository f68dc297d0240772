<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectPrinter
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectPrinter))
        Me.lstPrinter = New System.Windows.Forms.ListView()
        Me.colName = New System.Windows.Forms.ColumnHeader()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.optRollback = New System.Windows.Forms.RadioButton()
        Me.optCommit = New System.Windows.Forms.RadioButton()
        Me.cmdChange = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSmall = New System.Windows.Forms.Button()
        Me.cmdBig = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblBeforePrinterName = New System.Windows.Forms.Label()
        Me.lblChangePrinterName = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lstPrinter
        '
        Me.lstPrinter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstPrinter.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName})
        Me.lstPrinter.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstPrinter.FullRowSelect = True
        Me.lstPrinter.HideSelection = False
        Me.lstPrinter.Location = New System.Drawing.Point(14, 17)
        Me.lstPrinter.MultiSelect = False
        Me.lstPrinter.Name = "lstPrinter"
        Me.lstPrinter.Size = New System.Drawing.Size(455, 170)
        Me.lstPrinter.TabIndex = 1
        Me.lstPrinter.UseCompatibleStateImageBehavior = False
        Me.lstPrinter.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "プリンタ名称"
        Me.colName.Width = 344
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 260)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(148, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "プリンタ選択画面終了後"
        '
        'optRollback
        '
        Me.optRollback.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optRollback.AutoSize = True
        Me.optRollback.Checked = True
        Me.optRollback.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optRollback.Location = New System.Drawing.Point(125, 279)
        Me.optRollback.Name = "optRollback"
        Me.optRollback.Size = New System.Drawing.Size(186, 20)
        Me.optRollback.TabIndex = 3
        Me.optRollback.TabStop = True
        Me.optRollback.Text = "デフォルトを元に戻す"
        Me.optRollback.UseVisualStyleBackColor = True
        '
        'optCommit
        '
        Me.optCommit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optCommit.AutoSize = True
        Me.optCommit.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optCommit.Location = New System.Drawing.Point(125, 308)
        Me.optCommit.Name = "optCommit"
        Me.optCommit.Size = New System.Drawing.Size(282, 20)
        Me.optCommit.TabIndex = 4
        Me.optCommit.TabStop = True
        Me.optCommit.Text = "デフォルトを今回設定値に変更する"
        Me.optCommit.UseVisualStyleBackColor = True
        '
        'cmdChange
        '
        Me.cmdChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdChange.Location = New System.Drawing.Point(14, 339)
        Me.cmdChange.Name = "cmdChange"
        Me.cmdChange.Size = New System.Drawing.Size(75, 33)
        Me.cmdChange.TabIndex = 5
        Me.cmdChange.Text = "変更"
        Me.cmdChange.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(394, 339)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 33)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "閉じる"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSmall
        '
        Me.cmdSmall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSmall.AutoSize = True
        Me.cmdSmall.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdSmall.Location = New System.Drawing.Point(394, 229)
        Me.cmdSmall.Name = "cmdSmall"
        Me.cmdSmall.Size = New System.Drawing.Size(27, 22)
        Me.cmdSmall.TabIndex = 9
        Me.cmdSmall.Text = "↑"
        Me.cmdSmall.UseVisualStyleBackColor = True
        Me.cmdSmall.Visible = False
        '
        'cmdBig
        '
        Me.cmdBig.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBig.AutoSize = True
        Me.cmdBig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdBig.Location = New System.Drawing.Point(442, 229)
        Me.cmdBig.Name = "cmdBig"
        Me.cmdBig.Size = New System.Drawing.Size(27, 22)
        Me.cmdBig.TabIndex = 10
        Me.cmdBig.Text = "↓"
        Me.cmdBig.UseVisualStyleBackColor = True
        Me.cmdBig.Visible = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 209)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 12)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "変更前プリンタ"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 234)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 12)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "変更後プリンタ"
        '
        'lblBeforePrinterName
        '
        Me.lblBeforePrinterName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblBeforePrinterName.AutoSize = True
        Me.lblBeforePrinterName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBeforePrinterName.Location = New System.Drawing.Point(122, 206)
        Me.lblBeforePrinterName.Name = "lblBeforePrinterName"
        Me.lblBeforePrinterName.Size = New System.Drawing.Size(56, 16)
        Me.lblBeforePrinterName.TabIndex = 13
        Me.lblBeforePrinterName.Text = "Label5"
        '
        'lblChangePrinterName
        '
        Me.lblChangePrinterName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblChangePrinterName.AutoSize = True
        Me.lblChangePrinterName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChangePrinterName.Location = New System.Drawing.Point(122, 231)
        Me.lblChangePrinterName.Name = "lblChangePrinterName"
        Me.lblChangePrinterName.Size = New System.Drawing.Size(56, 16)
        Me.lblChangePrinterName.TabIndex = 14
        Me.lblChangePrinterName.Text = "Label6"
        '
        'frmSelectPrinter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(481, 382)
        Me.Controls.Add(Me.lblChangePrinterName)
        Me.Controls.Add(Me.lblBeforePrinterName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdBig)
        Me.Controls.Add(Me.cmdSmall)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdChange)
        Me.Controls.Add(Me.optCommit)
        Me.Controls.Add(Me.optRollback)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lstPrinter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSelectPrinter"
        Me.Text = "frmSelectPrinter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstPrinter As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents optRollback As System.Windows.Forms.RadioButton
    Friend WithEvents optCommit As System.Windows.Forms.RadioButton
    Friend WithEvents cmdChange As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSmall As System.Windows.Forms.Button
    Friend WithEvents cmdBig As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblBeforePrinterName As System.Windows.Forms.Label
    Friend WithEvents lblChangePrinterName As System.Windows.Forms.Label
End Class
