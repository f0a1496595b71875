<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.cmbVersion = New System.Windows.Forms.ComboBox
        Me.lblVersion = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnAction = New System.Windows.Forms.Button
        Me.lblServerInfo = New System.Windows.Forms.Label
        Me.lblDataBase = New System.Windows.Forms.Label
        Me.pnlDataBase = New System.Windows.Forms.Panel
        Me.txtDBCustom = New System.Windows.Forms.TextBox
        Me.lblDBCustom = New System.Windows.Forms.Label
        Me.lblDBState = New System.Windows.Forms.Label
        Me.optDBCustom = New System.Windows.Forms.RadioButton
        Me.optDBState = New System.Windows.Forms.RadioButton
        Me.lblDBTemp = New System.Windows.Forms.Label
        Me.optDBTemp = New System.Windows.Forms.RadioButton
        Me.pnlAction = New System.Windows.Forms.Panel
        Me.optActionRemove = New System.Windows.Forms.RadioButton
        Me.optActionAdd = New System.Windows.Forms.RadioButton
        Me.pnlConnect = New System.Windows.Forms.Panel
        Me.txtConnectString = New System.Windows.Forms.TextBox
        Me.lblAttention = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.pnlWayConnect = New System.Windows.Forms.Panel
        Me.optWayConnectSQL = New System.Windows.Forms.RadioButton
        Me.optWayConnectWin = New System.Windows.Forms.RadioButton
        Me.lblUser = New System.Windows.Forms.Label
        Me.lblServer = New System.Windows.Forms.Label
        Me.txtServe = New System.Windows.Forms.TextBox
        Me.optConnectPart = New System.Windows.Forms.RadioButton
        Me.optConnectStringSet = New System.Windows.Forms.RadioButton
        Me.pnlDataBase.SuspendLayout()
        Me.pnlAction.SuspendLayout()
        Me.pnlConnect.SuspendLayout()
        Me.pnlWayConnect.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbVersion
        '
        Me.cmbVersion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVersion.FormattingEnabled = True
        Me.cmbVersion.Location = New System.Drawing.Point(17, 26)
        Me.cmbVersion.Name = "cmbVersion"
        Me.cmbVersion.Size = New System.Drawing.Size(412, 20)
        Me.cmbVersion.Sorted = True
        Me.cmbVersion.TabIndex = 0
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(15, 11)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(201, 12)
        Me.lblVersion.TabIndex = 18
        Me.lblVersion.Text = "使用する .NET Frameworks のバージョン"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(351, 521)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 16
        Me.btnClose.Text = "終了"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnAction
        '
        Me.btnAction.Location = New System.Drawing.Point(233, 521)
        Me.btnAction.Name = "btnAction"
        Me.btnAction.Size = New System.Drawing.Size(75, 23)
        Me.btnAction.TabIndex = 15
        Me.btnAction.Text = "実行"
        Me.btnAction.UseVisualStyleBackColor = True
        '
        'lblServerInfo
        '
        Me.lblServerInfo.AutoSize = True
        Me.lblServerInfo.Location = New System.Drawing.Point(15, 59)
        Me.lblServerInfo.Name = "lblServerInfo"
        Me.lblServerInfo.Size = New System.Drawing.Size(175, 12)
        Me.lblServerInfo.TabIndex = 19
        Me.lblServerInfo.Text = "Session管理に使用するSQLServer"
        '
        'lblDataBase
        '
        Me.lblDataBase.AutoSize = True
        Me.lblDataBase.Location = New System.Drawing.Point(12, 312)
        Me.lblDataBase.Name = "lblDataBase"
        Me.lblDataBase.Size = New System.Drawing.Size(105, 12)
        Me.lblDataBase.TabIndex = 31
        Me.lblDataBase.Text = "使用するデータベース"
        '
        'pnlDataBase
        '
        Me.pnlDataBase.Controls.Add(Me.txtDBCustom)
        Me.pnlDataBase.Controls.Add(Me.lblDBCustom)
        Me.pnlDataBase.Controls.Add(Me.lblDBState)
        Me.pnlDataBase.Controls.Add(Me.optDBCustom)
        Me.pnlDataBase.Controls.Add(Me.optDBState)
        Me.pnlDataBase.Controls.Add(Me.lblDBTemp)
        Me.pnlDataBase.Controls.Add(Me.optDBTemp)
        Me.pnlDataBase.Location = New System.Drawing.Point(14, 327)
        Me.pnlDataBase.Name = "pnlDataBase"
        Me.pnlDataBase.Size = New System.Drawing.Size(415, 114)
        Me.pnlDataBase.TabIndex = 32
        '
        'txtDBCustom
        '
        Me.txtDBCustom.Location = New System.Drawing.Point(77, 88)
        Me.txtDBCustom.Name = "txtDBCustom"
        Me.txtDBCustom.Size = New System.Drawing.Size(335, 19)
        Me.txtDBCustom.TabIndex = 12
        '
        'lblDBCustom
        '
        Me.lblDBCustom.AutoSize = True
        Me.lblDBCustom.Location = New System.Drawing.Point(75, 73)
        Me.lblDBCustom.Name = "lblDBCustom"
        Me.lblDBCustom.Size = New System.Drawing.Size(297, 12)
        Me.lblDBCustom.TabIndex = 37
        Me.lblDBCustom.Text = "指定されたデータベースを使用します。ない場合は作成します。"
        '
        'lblDBState
        '
        Me.lblDBState.AutoSize = True
        Me.lblDBState.Location = New System.Drawing.Point(75, 39)
        Me.lblDBState.Name = "lblDBState"
        Me.lblDBState.Size = New System.Drawing.Size(229, 24)
        Me.lblDBState.TabIndex = 36
        Me.lblDBState.Text = "ユーザーデータベースにASPStateを使用します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ない場合は作成します。"
        '
        'optDBCustom
        '
        Me.optDBCustom.AutoSize = True
        Me.optDBCustom.Location = New System.Drawing.Point(3, 71)
        Me.optDBCustom.Name = "optDBCustom"
        Me.optDBCustom.Size = New System.Drawing.Size(59, 16)
        Me.optDBCustom.TabIndex = 11
        Me.optDBCustom.TabStop = True
        Me.optDBCustom.Text = "カスタム"
        Me.optDBCustom.UseVisualStyleBackColor = True
        '
        'optDBState
        '
        Me.optDBState.AutoSize = True
        Me.optDBState.Location = New System.Drawing.Point(3, 37)
        Me.optDBState.Name = "optDBState"
        Me.optDBState.Size = New System.Drawing.Size(47, 16)
        Me.optDBState.TabIndex = 10
        Me.optDBState.TabStop = True
        Me.optDBState.Text = "永続"
        Me.optDBState.UseVisualStyleBackColor = True
        '
        'lblDBTemp
        '
        Me.lblDBTemp.AutoSize = True
        Me.lblDBTemp.Location = New System.Drawing.Point(75, 5)
        Me.lblDBTemp.Name = "lblDBTemp"
        Me.lblDBTemp.Size = New System.Drawing.Size(302, 24)
        Me.lblDBTemp.TabIndex = 1
        Me.lblDBTemp.Text = "システムデータベースのtempdbを使用します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SQLServerの再起動が発生するとセッション情報が失われます。"
        '
        'optDBTemp
        '
        Me.optDBTemp.AutoSize = True
        Me.optDBTemp.Location = New System.Drawing.Point(3, 3)
        Me.optDBTemp.Name = "optDBTemp"
        Me.optDBTemp.Size = New System.Drawing.Size(47, 16)
        Me.optDBTemp.TabIndex = 9
        Me.optDBTemp.TabStop = True
        Me.optDBTemp.Text = "一時"
        Me.optDBTemp.UseVisualStyleBackColor = True
        '
        'pnlAction
        '
        Me.pnlAction.Controls.Add(Me.optActionRemove)
        Me.pnlAction.Controls.Add(Me.optActionAdd)
        Me.pnlAction.Location = New System.Drawing.Point(14, 459)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(412, 44)
        Me.pnlAction.TabIndex = 33
        '
        'optActionRemove
        '
        Me.optActionRemove.AutoSize = True
        Me.optActionRemove.Location = New System.Drawing.Point(0, 25)
        Me.optActionRemove.Name = "optActionRemove"
        Me.optActionRemove.Size = New System.Drawing.Size(300, 16)
        Me.optActionRemove.TabIndex = 14
        Me.optActionRemove.TabStop = True
        Me.optActionRemove.Text = "SQL Server モード セッション状態のサポートを削除します。"
        Me.optActionRemove.UseVisualStyleBackColor = True
        '
        'optActionAdd
        '
        Me.optActionAdd.AutoSize = True
        Me.optActionAdd.Checked = True
        Me.optActionAdd.Location = New System.Drawing.Point(0, 3)
        Me.optActionAdd.Name = "optActionAdd"
        Me.optActionAdd.Size = New System.Drawing.Size(300, 16)
        Me.optActionAdd.TabIndex = 13
        Me.optActionAdd.TabStop = True
        Me.optActionAdd.Text = "SQL Server モード セッション状態のサポートを追加します。"
        Me.optActionAdd.UseVisualStyleBackColor = True
        '
        'pnlConnect
        '
        Me.pnlConnect.Controls.Add(Me.txtConnectString)
        Me.pnlConnect.Controls.Add(Me.lblAttention)
        Me.pnlConnect.Controls.Add(Me.txtPassword)
        Me.pnlConnect.Controls.Add(Me.lblPassword)
        Me.pnlConnect.Controls.Add(Me.txtUser)
        Me.pnlConnect.Controls.Add(Me.pnlWayConnect)
        Me.pnlConnect.Controls.Add(Me.lblUser)
        Me.pnlConnect.Controls.Add(Me.lblServer)
        Me.pnlConnect.Controls.Add(Me.txtServe)
        Me.pnlConnect.Controls.Add(Me.optConnectPart)
        Me.pnlConnect.Controls.Add(Me.optConnectStringSet)
        Me.pnlConnect.Location = New System.Drawing.Point(17, 74)
        Me.pnlConnect.Name = "pnlConnect"
        Me.pnlConnect.Size = New System.Drawing.Size(415, 219)
        Me.pnlConnect.TabIndex = 34
        '
        'txtConnectString
        '
        Me.txtConnectString.Location = New System.Drawing.Point(15, 188)
        Me.txtConnectString.Name = "txtConnectString"
        Me.txtConnectString.Size = New System.Drawing.Size(397, 19)
        Me.txtConnectString.TabIndex = 8
        '
        'lblAttention
        '
        Me.lblAttention.AutoSize = True
        Me.lblAttention.BackColor = System.Drawing.SystemColors.Control
        Me.lblAttention.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAttention.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAttention.Location = New System.Drawing.Point(203, 56)
        Me.lblAttention.Name = "lblAttention"
        Me.lblAttention.Size = New System.Drawing.Size(212, 108)
        Me.lblAttention.TabIndex = 38
        Me.lblAttention.Text = "セッション状態のサポートを追加する場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "接続するユーザーに、システムデータベース" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "における以下の権限が必要です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " master … CRE" & _
            "ATE DATABASE権限" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " msdb   … EXECUTE権限" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "設定が行われた後、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "上記の権限を削除しても問題はありません。"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(73, 127)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(123, 19)
        Me.txtPassword.TabIndex = 6
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(10, 130)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(52, 12)
        Me.lblPassword.TabIndex = 36
        Me.lblPassword.Text = "パスワード"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(73, 102)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(123, 19)
        Me.txtUser.TabIndex = 5
        '
        'pnlWayConnect
        '
        Me.pnlWayConnect.Controls.Add(Me.optWayConnectSQL)
        Me.pnlWayConnect.Controls.Add(Me.optWayConnectWin)
        Me.pnlWayConnect.Location = New System.Drawing.Point(12, 51)
        Me.pnlWayConnect.Name = "pnlWayConnect"
        Me.pnlWayConnect.Size = New System.Drawing.Size(150, 45)
        Me.pnlWayConnect.TabIndex = 34
        '
        'optWayConnectSQL
        '
        Me.optWayConnectSQL.AutoSize = True
        Me.optWayConnectSQL.Location = New System.Drawing.Point(3, 25)
        Me.optWayConnectSQL.Name = "optWayConnectSQL"
        Me.optWayConnectSQL.Size = New System.Drawing.Size(129, 16)
        Me.optWayConnectSQL.TabIndex = 4
        Me.optWayConnectSQL.TabStop = True
        Me.optWayConnectSQL.Text = "SQLServer認証を使う"
        Me.optWayConnectSQL.UseVisualStyleBackColor = True
        '
        'optWayConnectWin
        '
        Me.optWayConnectWin.AutoSize = True
        Me.optWayConnectWin.Location = New System.Drawing.Point(3, 3)
        Me.optWayConnectWin.Name = "optWayConnectWin"
        Me.optWayConnectWin.Size = New System.Drawing.Size(119, 16)
        Me.optWayConnectWin.TabIndex = 3
        Me.optWayConnectWin.TabStop = True
        Me.optWayConnectWin.Text = "Windows認証を使う"
        Me.optWayConnectWin.UseVisualStyleBackColor = True
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(10, 105)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(57, 12)
        Me.lblUser.TabIndex = 33
        Me.lblUser.Text = "ユーザー名"
        '
        'lblServer
        '
        Me.lblServer.AutoSize = True
        Me.lblServer.Location = New System.Drawing.Point(10, 29)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(57, 12)
        Me.lblServer.TabIndex = 32
        Me.lblServer.Text = "サーバー名"
        '
        'txtServe
        '
        Me.txtServe.Location = New System.Drawing.Point(73, 26)
        Me.txtServe.Name = "txtServe"
        Me.txtServe.Size = New System.Drawing.Size(336, 19)
        Me.txtServe.TabIndex = 2
        '
        'optConnectPart
        '
        Me.optConnectPart.AutoSize = True
        Me.optConnectPart.Checked = True
        Me.optConnectPart.Location = New System.Drawing.Point(0, 3)
        Me.optConnectPart.Name = "optConnectPart"
        Me.optConnectPart.Size = New System.Drawing.Size(194, 16)
        Me.optConnectPart.TabIndex = 1
        Me.optConnectPart.TabStop = True
        Me.optConnectPart.Text = "接続パラメーターをそれぞれ指定する"
        Me.optConnectPart.UseVisualStyleBackColor = True
        '
        'optConnectStringSet
        '
        Me.optConnectStringSet.AutoSize = True
        Me.optConnectStringSet.Location = New System.Drawing.Point(0, 166)
        Me.optConnectStringSet.Name = "optConnectStringSet"
        Me.optConnectStringSet.Size = New System.Drawing.Size(135, 16)
        Me.optConnectStringSet.TabIndex = 7
        Me.optConnectStringSet.Text = "接続文字列を指定する"
        Me.optConnectStringSet.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 556)
        Me.Controls.Add(Me.pnlConnect)
        Me.Controls.Add(Me.pnlAction)
        Me.Controls.Add(Me.pnlDataBase)
        Me.Controls.Add(Me.lblDataBase)
        Me.Controls.Add(Me.lblServerInfo)
        Me.Controls.Add(Me.cmbVersion)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnAction)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SQLServer Session設定"
        Me.pnlDataBase.ResumeLayout(False)
        Me.pnlDataBase.PerformLayout()
        Me.pnlAction.ResumeLayout(False)
        Me.pnlAction.PerformLayout()
        Me.pnlConnect.ResumeLayout(False)
        Me.pnlConnect.PerformLayout()
        Me.pnlWayConnect.ResumeLayout(False)
        Me.pnlWayConnect.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbVersion As System.Windows.Forms.ComboBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnAction As System.Windows.Forms.Button
    Friend WithEvents lblServerInfo As System.Windows.Forms.Label
    Friend WithEvents lblDataBase As System.Windows.Forms.Label
    Friend WithEvents pnlDataBase As System.Windows.Forms.Panel
    Friend WithEvents optDBTemp As System.Windows.Forms.RadioButton
    Friend WithEvents lblDBTemp As System.Windows.Forms.Label
    Friend WithEvents optDBState As System.Windows.Forms.RadioButton
    Friend WithEvents optDBCustom As System.Windows.Forms.RadioButton
    Friend WithEvents lblDBState As System.Windows.Forms.Label
    Friend WithEvents lblDBCustom As System.Windows.Forms.Label
    Friend WithEvents txtDBCustom As System.Windows.Forms.TextBox
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Friend WithEvents optActionAdd As System.Windows.Forms.RadioButton
    Friend WithEvents optActionRemove As System.Windows.Forms.RadioButton
    Friend WithEvents pnlConnect As System.Windows.Forms.Panel
    Friend WithEvents optConnectStringSet As System.Windows.Forms.RadioButton
    Friend WithEvents optConnectPart As System.Windows.Forms.RadioButton
    Friend WithEvents lblAttention As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents pnlWayConnect As System.Windows.Forms.Panel
    Friend WithEvents optWayConnectSQL As System.Windows.Forms.RadioButton
    Friend WithEvents optWayConnectWin As System.Windows.Forms.RadioButton
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents txtServe As System.Windows.Forms.TextBox
    Friend WithEvents txtConnectString As System.Windows.Forms.TextBox

End Class
