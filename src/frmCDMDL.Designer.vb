<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDMDL
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCDMDL))
        Me.cmdEnter = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.txtString = New System.Windows.Forms.TextBox()
        Me.lblCD = New System.Windows.Forms.Label()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.lblString = New System.Windows.Forms.Label()
        Me.lblCdCaption = New System.Windows.Forms.Label()
        Me.pnlCd = New System.Windows.Forms.Panel()
        Me.cbxMethod = New System.Windows.Forms.ComboBox()
        Me.txtWeight = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblWeight = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.sbrStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblDigit = New System.Windows.Forms.Label()
        Me.lblFormula = New System.Windows.Forms.Label()
        Me.optBulkAggregate = New System.Windows.Forms.RadioButton()
        Me.optSplitAggregate = New System.Windows.Forms.RadioButton()
        Me.pnlResult = New System.Windows.Forms.Panel()
        Me.lblResultCaption = New System.Windows.Forms.Label()
        Me.pnlCd.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.pnlResult.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdEnter
        '
        Me.cmdEnter.Location = New System.Drawing.Point(320, 24)
        Me.cmdEnter.Name = "cmdEnter"
        Me.cmdEnter.Size = New System.Drawing.Size(115, 28)
        Me.cmdEnter.TabIndex = 2
        Me.cmdEnter.Text = "計算 [Enter]"
        Me.cmdEnter.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(320, 64)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(115, 28)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "消去 [Esc]"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(320, 104)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(115, 28)
        Me.cmdExit.TabIndex = 4
        Me.cmdExit.Text = "閉じる [Alt]+[F4]"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'txtString
        '
        Me.txtString.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtString.Location = New System.Drawing.Point(16, 104)
        Me.txtString.MaxLength = 16
        Me.txtString.Name = "txtString"
        Me.txtString.Size = New System.Drawing.Size(182, 28)
        Me.txtString.TabIndex = 1
        Me.txtString.Text = "1234567890123456"
        '
        'lblCD
        '
        Me.lblCD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCD.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCD.Location = New System.Drawing.Point(5, 27)
        Me.lblCD.Margin = New System.Windows.Forms.Padding(3)
        Me.lblCD.Name = "lblCD"
        Me.lblCD.Size = New System.Drawing.Size(37, 26)
        Me.lblCD.TabIndex = 1
        Me.lblCD.Text = "X"
        Me.lblCD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblResult
        '
        Me.lblResult.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblResult.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblResult.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResult.Location = New System.Drawing.Point(5, 27)
        Me.lblResult.Margin = New System.Windows.Forms.Padding(3)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(37, 26)
        Me.lblResult.TabIndex = 1
        Me.lblResult.Text = "YY"
        Me.lblResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblString
        '
        Me.lblString.AutoSize = True
        Me.lblString.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblString.Location = New System.Drawing.Point(21, 89)
        Me.lblString.Name = "lblString"
        Me.lblString.Size = New System.Drawing.Size(44, 12)
        Me.lblString.TabIndex = 0
        Me.lblString.Text = "符号 (&I)"
        Me.lblString.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCdCaption
        '
        Me.lblCdCaption.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCdCaption.Location = New System.Drawing.Point(1, 12)
        Me.lblCdCaption.Name = "lblCdCaption"
        Me.lblCdCaption.Size = New System.Drawing.Size(48, 12)
        Me.lblCdCaption.TabIndex = 0
        Me.lblCdCaption.Text = "CD"
        Me.lblCdCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlCd
        '
        Me.pnlCd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlCd.Controls.Add(Me.lblCdCaption)
        Me.pnlCd.Controls.Add(Me.lblCD)
        Me.pnlCd.Location = New System.Drawing.Point(208, 77)
        Me.pnlCd.Name = "pnlCd"
        Me.pnlCd.Size = New System.Drawing.Size(48, 68)
        Me.pnlCd.TabIndex = 11
        '
        'cbxMethod
        '
        Me.cbxMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxMethod.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbxMethod.FormattingEnabled = True
        Me.cbxMethod.Location = New System.Drawing.Point(16, 26)
        Me.cbxMethod.Name = "cbxMethod"
        Me.cbxMethod.Size = New System.Drawing.Size(231, 24)
        Me.cbxMethod.TabIndex = 10
        '
        'txtWeight
        '
        Me.txtWeight.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtWeight.Location = New System.Drawing.Point(255, 24)
        Me.txtWeight.MaxLength = 5
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.Size = New System.Drawing.Size(57, 28)
        Me.txtWeight.TabIndex = 8
        Me.txtWeight.Text = "ZZ"
        Me.txtWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 12)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "方式(&M)"
        '
        'lblWeight
        '
        Me.lblWeight.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblWeight.Location = New System.Drawing.Point(256, 6)
        Me.lblWeight.Name = "lblWeight"
        Me.lblWeight.Size = New System.Drawing.Size(57, 12)
        Me.lblWeight.TabIndex = 7
        Me.lblWeight.Text = "ウエイト(&W)"
        Me.lblWeight.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbrStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 239)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(449, 23)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 15
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'sbrStatus
        '
        Me.sbrStatus.Name = "sbrStatus"
        Me.sbrStatus.Size = New System.Drawing.Size(136, 18)
        Me.sbrStatus.Text = "ToolStripStatusLabel1"
        '
        'lblDigit
        '
        Me.lblDigit.BackColor = System.Drawing.Color.Transparent
        Me.lblDigit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDigit.Location = New System.Drawing.Point(161, 87)
        Me.lblDigit.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDigit.Name = "lblDigit"
        Me.lblDigit.Size = New System.Drawing.Size(37, 17)
        Me.lblDigit.TabIndex = 13
        Me.lblDigit.Text = "YY桁"
        Me.lblDigit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFormula
        '
        Me.lblFormula.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFormula.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFormula.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFormula.Location = New System.Drawing.Point(16, 152)
        Me.lblFormula.Margin = New System.Windows.Forms.Padding(3)
        Me.lblFormula.Name = "lblFormula"
        Me.lblFormula.Size = New System.Drawing.Size(416, 80)
        Me.lblFormula.TabIndex = 14
        Me.lblFormula.Text = "YY"
        '
        'optBulkAggregate
        '
        Me.optBulkAggregate.AutoSize = True
        Me.optBulkAggregate.Location = New System.Drawing.Point(68, 4)
        Me.optBulkAggregate.Name = "optBulkAggregate"
        Me.optBulkAggregate.Size = New System.Drawing.Size(87, 16)
        Me.optBulkAggregate.TabIndex = 5
        Me.optBulkAggregate.Text = "一括集計(&B)"
        Me.optBulkAggregate.UseVisualStyleBackColor = True
        '
        'optSplitAggregate
        '
        Me.optSplitAggregate.AutoSize = True
        Me.optSplitAggregate.Location = New System.Drawing.Point(160, 4)
        Me.optSplitAggregate.Name = "optSplitAggregate"
        Me.optSplitAggregate.Size = New System.Drawing.Size(86, 16)
        Me.optSplitAggregate.TabIndex = 6
        Me.optSplitAggregate.Text = "分割集計(&S)"
        Me.optSplitAggregate.UseVisualStyleBackColor = True
        '
        'pnlResult
        '
        Me.pnlResult.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnlResult.Controls.Add(Me.lblResultCaption)
        Me.pnlResult.Controls.Add(Me.lblResult)
        Me.pnlResult.Location = New System.Drawing.Point(262, 77)
        Me.pnlResult.Name = "pnlResult"
        Me.pnlResult.Size = New System.Drawing.Size(48, 68)
        Me.pnlResult.TabIndex = 12
        '
        'lblResultCaption
        '
        Me.lblResultCaption.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResultCaption.Location = New System.Drawing.Point(0, 12)
        Me.lblResultCaption.Name = "lblResultCaption"
        Me.lblResultCaption.Size = New System.Drawing.Size(48, 12)
        Me.lblResultCaption.TabIndex = 2
        Me.lblResultCaption.Text = "剰余"
        Me.lblResultCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmCDMDL
        '
        Me.AcceptButton = Me.cmdEnter
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(449, 262)
        Me.Controls.Add(Me.optSplitAggregate)
        Me.Controls.Add(Me.optBulkAggregate)
        Me.Controls.Add(Me.lblDigit)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.lblWeight)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtWeight)
        Me.Controls.Add(Me.cbxMethod)
        Me.Controls.Add(Me.pnlCd)
        Me.Controls.Add(Me.lblString)
        Me.Controls.Add(Me.txtString)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdEnter)
        Me.Controls.Add(Me.lblFormula)
        Me.Controls.Add(Me.pnlResult)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmCDMDL"
        Me.Text = "CDMDL for Windows"
        Me.pnlCd.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.pnlResult.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdEnter As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents txtString As System.Windows.Forms.TextBox
    Friend WithEvents lblCD As System.Windows.Forms.Label
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents lblString As System.Windows.Forms.Label
    Friend WithEvents lblCdCaption As System.Windows.Forms.Label
    Friend WithEvents pnlCd As System.Windows.Forms.Panel
    Friend WithEvents cbxMethod As System.Windows.Forms.ComboBox
    Friend WithEvents txtWeight As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblWeight As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblDigit As System.Windows.Forms.Label
    Friend WithEvents sbrStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblFormula As System.Windows.Forms.Label
    Friend WithEvents optBulkAggregate As System.Windows.Forms.RadioButton
    Friend WithEvents optSplitAggregate As System.Windows.Forms.RadioButton
    Friend WithEvents pnlResult As System.Windows.Forms.Panel
    Friend WithEvents lblResultCaption As System.Windows.Forms.Label

End Class
