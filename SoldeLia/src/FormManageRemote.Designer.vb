<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormManageRemote
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormManageRemote))
        Me._B_RmtCnl = New System.Windows.Forms.Button
        Me._B_RmtDel = New System.Windows.Forms.Button
        Me._B_RmtOK = New System.Windows.Forms.Button
        Me._L01 = New System.Windows.Forms.Label
        Me._L02 = New System.Windows.Forms.Label
        Me._L03 = New System.Windows.Forms.Label
        Me._L04 = New System.Windows.Forms.Label
        Me._L05 = New System.Windows.Forms.Label
        Me._L06 = New System.Windows.Forms.Label
        Me._TB_RemoteAddress = New System.Windows.Forms.TextBox
        Me._TB_RemoteName = New System.Windows.Forms.TextBox
        Me._TB_RemotePass = New System.Windows.Forms.TextBox
        Me._TB_RemotePort = New System.Windows.Forms.TextBox
        Me._TB_RemoteRoot = New System.Windows.Forms.TextBox
        Me._TB_RemoteUser = New System.Windows.Forms.TextBox
        Me._TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        '_B_RmtCnl
        '
        Me._B_RmtCnl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_RmtCnl.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._B_RmtCnl.Location = New System.Drawing.Point(244, 147)
        Me._B_RmtCnl.Name = "_B_RmtCnl"
        Me._B_RmtCnl.Size = New System.Drawing.Size(58, 23)
        Me._B_RmtCnl.TabIndex = 9
        Me._B_RmtCnl.Text = "Cancel"
        '
        '_B_RmtDel
        '
        Me._B_RmtDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_RmtDel.DialogResult = System.Windows.Forms.DialogResult.OK
        Me._B_RmtDel.Location = New System.Drawing.Point(201, 148)
        Me._B_RmtDel.Name = "_B_RmtDel"
        Me._B_RmtDel.Size = New System.Drawing.Size(43, 22)
        Me._B_RmtDel.TabIndex = 14
        Me._B_RmtDel.Text = "削除"
        '
        '_B_RmtOK
        '
        Me._B_RmtOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_RmtOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me._B_RmtOK.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_RmtOK.Location = New System.Drawing.Point(127, 147)
        Me._B_RmtOK.Name = "_B_RmtOK"
        Me._B_RmtOK.Size = New System.Drawing.Size(74, 23)
        Me._B_RmtOK.TabIndex = 8
        Me._B_RmtOK.Text = "追加/更新"
        '
        '_L01
        '
        Me._L01.AutoSize = True
        Me._L01.Location = New System.Drawing.Point(25, 10)
        Me._L01.Name = "_L01"
        Me._L01.Size = New System.Drawing.Size(29, 12)
        Me._L01.TabIndex = 1
        Me._L01.Text = "名称"
        '
        '_L02
        '
        Me._L02.AutoSize = True
        Me._L02.Location = New System.Drawing.Point(13, 33)
        Me._L02.Name = "_L02"
        Me._L02.Size = New System.Drawing.Size(41, 12)
        Me._L02.TabIndex = 3
        Me._L02.Text = "アドレス"
        '
        '_L03
        '
        Me._L03.AutoSize = True
        Me._L03.Location = New System.Drawing.Point(21, 57)
        Me._L03.Name = "_L03"
        Me._L03.Size = New System.Drawing.Size(33, 12)
        Me._L03.TabIndex = 12
        Me._L03.Text = "ポート"
        '
        '_L04
        '
        Me._L04.AutoSize = True
        Me._L04.Location = New System.Drawing.Point(9, 80)
        Me._L04.Name = "_L04"
        Me._L04.Size = New System.Drawing.Size(45, 12)
        Me._L04.TabIndex = 5
        Me._L04.Text = "ユーザー"
        Me._L04.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_L05
        '
        Me._L05.AutoSize = True
        Me._L05.Location = New System.Drawing.Point(2, 102)
        Me._L05.Name = "_L05"
        Me._L05.Size = New System.Drawing.Size(52, 12)
        Me._L05.TabIndex = 7
        Me._L05.Text = "パスワード"
        '
        '_L06
        '
        Me._L06.AutoSize = True
        Me._L06.Location = New System.Drawing.Point(21, 125)
        Me._L06.Name = "_L06"
        Me._L06.Size = New System.Drawing.Size(33, 12)
        Me._L06.TabIndex = 13
        Me._L06.Text = "ルート"
        '
        '_TB_RemoteAddress
        '
        Me._TB_RemoteAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._TB_RemoteAddress.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB_RemoteAddress.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_RemoteAddress.Location = New System.Drawing.Point(57, 27)
        Me._TB_RemoteAddress.Name = "_TB_RemoteAddress"
        Me._TB_RemoteAddress.Size = New System.Drawing.Size(245, 23)
        Me._TB_RemoteAddress.TabIndex = 2
        '
        '_TB_RemoteName
        '
        Me._TB_RemoteName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB_RemoteName.ImeMode = System.Windows.Forms.ImeMode.On
        Me._TB_RemoteName.Location = New System.Drawing.Point(57, 4)
        Me._TB_RemoteName.Name = "_TB_RemoteName"
        Me._TB_RemoteName.Size = New System.Drawing.Size(158, 23)
        Me._TB_RemoteName.TabIndex = 0
        '
        '_TB_RemotePass
        '
        Me._TB_RemotePass.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB_RemotePass.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_RemotePass.Location = New System.Drawing.Point(57, 96)
        Me._TB_RemotePass.Name = "_TB_RemotePass"
        Me._TB_RemotePass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me._TB_RemotePass.Size = New System.Drawing.Size(158, 23)
        Me._TB_RemotePass.TabIndex = 6
        '
        '_TB_RemotePort
        '
        Me._TB_RemotePort.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB_RemotePort.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_RemotePort.Location = New System.Drawing.Point(57, 50)
        Me._TB_RemotePort.Name = "_TB_RemotePort"
        Me._TB_RemotePort.Size = New System.Drawing.Size(38, 23)
        Me._TB_RemotePort.TabIndex = 10
        Me._TB_RemotePort.Text = "21"
        Me._TB_RemotePort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_TB_RemoteRoot
        '
        Me._TB_RemoteRoot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._TB_RemoteRoot.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB_RemoteRoot.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_RemoteRoot.Location = New System.Drawing.Point(57, 119)
        Me._TB_RemoteRoot.Name = "_TB_RemoteRoot"
        Me._TB_RemoteRoot.Size = New System.Drawing.Size(245, 23)
        Me._TB_RemoteRoot.TabIndex = 11
        Me._TB_RemoteRoot.Text = "/"
        '
        '_TB_RemoteUser
        '
        Me._TB_RemoteUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._TB_RemoteUser.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB_RemoteUser.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_RemoteUser.Location = New System.Drawing.Point(57, 73)
        Me._TB_RemoteUser.Name = "_TB_RemoteUser"
        Me._TB_RemoteUser.Size = New System.Drawing.Size(245, 23)
        Me._TB_RemoteUser.TabIndex = 4
        '
        'FormManageRemote
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(305, 172)
        Me.ControlBox = False
        Me.Controls.Add(Me._B_RmtDel)
        Me.Controls.Add(Me._TB_RemoteRoot)
        Me.Controls.Add(Me._TB_RemotePort)
        Me.Controls.Add(Me._TB_RemotePass)
        Me.Controls.Add(Me._TB_RemoteUser)
        Me.Controls.Add(Me._TB_RemoteAddress)
        Me.Controls.Add(Me._TB_RemoteName)
        Me.Controls.Add(Me._B_RmtCnl)
        Me.Controls.Add(Me._B_RmtOK)
        Me.Controls.Add(Me._L06)
        Me.Controls.Add(Me._L03)
        Me.Controls.Add(Me._L05)
        Me.Controls.Add(Me._L04)
        Me.Controls.Add(Me._L02)
        Me.Controls.Add(Me._L01)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormManageRemote"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "接続先メンテ"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents _B_RmtCnl As System.Windows.Forms.Button
    Friend WithEvents _B_RmtDel As System.Windows.Forms.Button
    Friend WithEvents _B_RmtOK As System.Windows.Forms.Button
    Friend WithEvents _L01 As System.Windows.Forms.Label
    Friend WithEvents _L02 As System.Windows.Forms.Label
    Friend WithEvents _L03 As System.Windows.Forms.Label
    Friend WithEvents _L04 As System.Windows.Forms.Label
    Friend WithEvents _L05 As System.Windows.Forms.Label
    Friend WithEvents _L06 As System.Windows.Forms.Label
    Friend WithEvents _TB_RemoteAddress As System.Windows.Forms.TextBox
    Friend WithEvents _TB_RemoteName As System.Windows.Forms.TextBox
    Friend WithEvents _TB_RemotePass As System.Windows.Forms.TextBox
    Friend WithEvents _TB_RemotePort As System.Windows.Forms.TextBox
    Friend WithEvents _TB_RemoteRoot As System.Windows.Forms.TextBox
    Friend WithEvents _TB_RemoteUser As System.Windows.Forms.TextBox
    Friend WithEvents _TT As System.Windows.Forms.ToolTip
End Class
