<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmbakCopy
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmbakCopy))
        Me.cmdCopy = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.sbrStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbrAction = New System.Windows.Forms.ToolStripStatusLabel
        Me.sbrList = New System.Windows.Forms.ToolStripStatusLabel
        Me.cmdFindFrom = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.txtFolderTo = New System.Windows.Forms.TextBox
        Me.cmdFindTo = New System.Windows.Forms.Button
        Me.cmdAppend = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdExit = New System.Windows.Forms.Button
        Me.txtFolderFrom = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cbxCopyDef = New System.Windows.Forms.ComboBox
        Me.cmdSaveDef = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdDeleteDef = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lstFolderFrom = New System.Windows.Forms.CheckedListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblLastCopyDate = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkCopyDate = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblCopyFile = New System.Windows.Forms.Label
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(422, 330)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(136, 39)
        Me.cmdCopy.TabIndex = 21
        Me.cmdCopy.Text = "コピー [F5]"
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbrStatus, Me.sbrAction, Me.sbrList})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 448)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(574, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 24
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'sbrStatus
        '
        Me.sbrStatus.Name = "sbrStatus"
        Me.sbrStatus.Size = New System.Drawing.Size(429, 17)
        Me.sbrStatus.Spring = True
        Me.sbrStatus.Text = "sbrStatus"
        Me.sbrStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sbrAction
        '
        Me.sbrAction.Name = "sbrAction"
        Me.sbrAction.Size = New System.Drawing.Size(58, 17)
        Me.sbrAction.Text = "sbrAction"
        '
        'sbrList
        '
        Me.sbrList.Name = "sbrList"
        Me.sbrList.Size = New System.Drawing.Size(41, 17)
        Me.sbrList.Text = "sbrList"
        Me.sbrList.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdFindFrom
        '
        Me.cmdFindFrom.Location = New System.Drawing.Point(355, 83)
        Me.cmdFindFrom.Name = "cmdFindFrom"
        Me.cmdFindFrom.Size = New System.Drawing.Size(62, 22)
        Me.cmdFindFrom.TabIndex = 8
        Me.cmdFindFrom.Text = "探索 (&S)"
        Me.cmdFindFrom.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(422, 145)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(128, 22)
        Me.cmdDelete.TabIndex = 11
        Me.cmdDelete.Text = "削除 (&D)"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'txtFolderTo
        '
        Me.txtFolderTo.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderTo.Location = New System.Drawing.Point(24, 295)
        Me.txtFolderTo.Name = "txtFolderTo"
        Me.txtFolderTo.Size = New System.Drawing.Size(393, 22)
        Me.txtFolderTo.TabIndex = 15
        '
        'cmdFindTo
        '
        Me.cmdFindTo.Location = New System.Drawing.Point(355, 267)
        Me.cmdFindTo.Name = "cmdFindTo"
        Me.cmdFindTo.Size = New System.Drawing.Size(62, 22)
        Me.cmdFindTo.TabIndex = 16
        Me.cmdFindTo.Text = "探索 (&E)"
        Me.cmdFindTo.UseVisualStyleBackColor = True
        '
        'cmdAppend
        '
        Me.cmdAppend.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdAppend.Location = New System.Drawing.Point(422, 111)
        Me.cmdAppend.Name = "cmdAppend"
        Me.cmdAppend.Size = New System.Drawing.Size(128, 22)
        Me.cmdAppend.TabIndex = 9
        Me.cmdAppend.Text = "追加 [Enter]"
        Me.cmdAppend.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(25, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "コピー元フォルダ(&F)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 269)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 15)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "コピー先フォルダ(&T)"
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(422, 413)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(136, 22)
        Me.cmdExit.TabIndex = 23
        Me.cmdExit.Text = "閉じる [Alt]+[F4]"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'txtFolderFrom
        '
        Me.txtFolderFrom.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFolderFrom.Location = New System.Drawing.Point(24, 111)
        Me.txtFolderFrom.Name = "txtFolderFrom"
        Me.txtFolderFrom.Size = New System.Drawing.Size(393, 22)
        Me.txtFolderFrom.TabIndex = 7
        '
        'cbxCopyDef
        '
        Me.cbxCopyDef.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCopyDef.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbxCopyDef.FormattingEnabled = True
        Me.cbxCopyDef.Location = New System.Drawing.Point(24, 41)
        Me.cbxCopyDef.Name = "cbxCopyDef"
        Me.cbxCopyDef.Size = New System.Drawing.Size(393, 23)
        Me.cbxCopyDef.Sorted = True
        Me.cbxCopyDef.TabIndex = 2
        '
        'cmdSaveDef
        '
        Me.cmdSaveDef.Location = New System.Drawing.Point(424, 42)
        Me.cmdSaveDef.Name = "cmdSaveDef"
        Me.cmdSaveDef.Size = New System.Drawing.Size(62, 22)
        Me.cmdSaveDef.TabIndex = 3
        Me.cmdSaveDef.Text = "保存 (&V)"
        Me.cmdSaveDef.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(25, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 15)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "コピー定義(&N)"
        '
        'cmdDeleteDef
        '
        Me.cmdDeleteDef.Location = New System.Drawing.Point(488, 42)
        Me.cmdDeleteDef.Name = "cmdDeleteDef"
        Me.cmdDeleteDef.Size = New System.Drawing.Size(62, 22)
        Me.cmdDeleteDef.TabIndex = 4
        Me.cmdDeleteDef.Text = "削除 (&L)"
        Me.cmdDeleteDef.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.Location = New System.Drawing.Point(15, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(543, 57)
        Me.Label5.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.Location = New System.Drawing.Point(15, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(543, 181)
        Me.Label6.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Silver
        Me.Label7.Location = New System.Drawing.Point(15, 260)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(543, 67)
        Me.Label7.TabIndex = 13
        '
        'lstFolderFrom
        '
        Me.lstFolderFrom.FormattingEnabled = True
        Me.lstFolderFrom.Location = New System.Drawing.Point(24, 145)
        Me.lstFolderFrom.Name = "lstFolderFrom"
        Me.lstFolderFrom.Size = New System.Drawing.Size(392, 102)
        Me.lstFolderFrom.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(422, 209)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 38)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "チェックしたフォルダは、サブフォルダのファイルもコピーします。"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblLastCopyDate
        '
        Me.lblLastCopyDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLastCopyDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLastCopyDate.Location = New System.Drawing.Point(113, 338)
        Me.lblLastCopyDate.Name = "lblLastCopyDate"
        Me.lblLastCopyDate.Size = New System.Drawing.Size(91, 23)
        Me.lblLastCopyDate.TabIndex = 19
        Me.lblLastCopyDate.Text = "9999/99/99"
        Me.lblLastCopyDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Silver
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(24, 342)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 15)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "前回処理日"
        '
        'chkCopyDate
        '
        Me.chkCopyDate.AutoSize = True
        Me.chkCopyDate.BackColor = System.Drawing.Color.Silver
        Me.chkCopyDate.Location = New System.Drawing.Point(243, 344)
        Me.chkCopyDate.Name = "chkCopyDate"
        Me.chkCopyDate.Size = New System.Drawing.Size(163, 16)
        Me.chkCopyDate.TabIndex = 20
        Me.chkCopyDate.Text = "以降のファイルをコピーする(&A)"
        Me.chkCopyDate.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Silver
        Me.Label10.Location = New System.Drawing.Point(15, 330)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(401, 39)
        Me.Label10.TabIndex = 17
        '
        'lblCopyFile
        '
        Me.lblCopyFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCopyFile.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCopyFile.Location = New System.Drawing.Point(17, 375)
        Me.lblCopyFile.Name = "lblCopyFile"
        Me.lblCopyFile.Size = New System.Drawing.Size(541, 60)
        Me.lblCopyFile.TabIndex = 22
        '
        'frmbakCopy
        '
        Me.AcceptButton = Me.cmdAppend
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(574, 470)
        Me.Controls.Add(Me.chkCopyDate)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblLastCopyDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lstFolderFrom)
        Me.Controls.Add(Me.cmdDeleteDef)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdSaveDef)
        Me.Controls.Add(Me.cbxCopyDef)
        Me.Controls.Add(Me.txtFolderFrom)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdAppend)
        Me.Controls.Add(Me.cmdFindTo)
        Me.Controls.Add(Me.txtFolderTo)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdFindFrom)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblCopyFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmbakCopy"
        Me.Text = "Backup Copy"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents cmdFindFrom As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents txtFolderTo As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindTo As System.Windows.Forms.Button
    Friend WithEvents cmdAppend As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents sbrStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents txtFolderFrom As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cbxCopyDef As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSaveDef As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdDeleteDef As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lstFolderFrom As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents sbrList As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblLastCopyDate As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkCopyDate As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblCopyFile As System.Windows.Forms.Label
    Friend WithEvents sbrAction As System.Windows.Forms.ToolStripStatusLabel

End Class
