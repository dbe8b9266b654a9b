<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormManageDef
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormManageDef))
        Me._B_DefCnl = New System.Windows.Forms.Button
        Me._B_DefDel = New System.Windows.Forms.Button
        Me._B_DefOK = New System.Windows.Forms.Button
        Me._L01 = New System.Windows.Forms.Label
        Me._L02 = New System.Windows.Forms.Label
        Me._L03 = New System.Windows.Forms.Label
        Me._L04 = New System.Windows.Forms.Label
        Me._L05 = New System.Windows.Forms.Label
        Me._TB_DefLocal = New System.Windows.Forms.TextBox
        Me._TB_DefOpe = New System.Windows.Forms.TextBox
        Me._TB_DefRemoteDir = New System.Windows.Forms.TextBox
        Me._TB_DefRemoteHost = New System.Windows.Forms.TextBox
        Me._TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        '_B_DefCnl
        '
        Me._B_DefCnl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_DefCnl.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._B_DefCnl.Location = New System.Drawing.Point(353, 148)
        Me._B_DefCnl.Name = "_B_DefCnl"
        Me._B_DefCnl.Size = New System.Drawing.Size(54, 23)
        Me._B_DefCnl.TabIndex = 9
        Me._B_DefCnl.Text = "cancel"
        '
        '_B_DefDel
        '
        Me._B_DefDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_DefDel.DialogResult = System.Windows.Forms.DialogResult.OK
        Me._B_DefDel.Location = New System.Drawing.Point(310, 149)
        Me._B_DefDel.Name = "_B_DefDel"
        Me._B_DefDel.Size = New System.Drawing.Size(43, 22)
        Me._B_DefDel.TabIndex = 14
        Me._B_DefDel.Text = "削除"
        '
        '_B_DefOK
        '
        Me._B_DefOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_DefOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me._B_DefOK.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_DefOK.Location = New System.Drawing.Point(236, 148)
        Me._B_DefOK.Name = "_B_DefOK"
        Me._B_DefOK.Size = New System.Drawing.Size(74, 23)
        Me._B_DefOK.TabIndex = 8
        Me._B_DefOK.Text = "追加/更新"
        '
        '_L01
        '
        Me._L01.AutoSize = True
        Me._L01.Location = New System.Drawing.Point(7, 10)
        Me._L01.Name = "_L01"
        Me._L01.Size = New System.Drawing.Size(43, 12)
        Me._L01.TabIndex = 1
        Me._L01.Text = "ローカル"
        '
        '_L02
        '
        Me._L02.AutoSize = True
        Me._L02.Location = New System.Drawing.Point(21, 54)
        Me._L02.Name = "_L02"
        Me._L02.Size = New System.Drawing.Size(29, 12)
        Me._L02.TabIndex = 3
        Me._L02.Text = "処理"
        '
        '_L03
        '
        Me._L03.AutoSize = True
        Me._L03.Location = New System.Drawing.Point(8, 81)
        Me._L03.Name = "_L03"
        Me._L03.Size = New System.Drawing.Size(41, 12)
        Me._L03.TabIndex = 17
        Me._L03.Text = "接続先"
        '
        '_L04
        '
        Me._L04.AutoSize = True
        Me._L04.Location = New System.Drawing.Point(11, 106)
        Me._L04.Name = "_L04"
        Me._L04.Size = New System.Drawing.Size(39, 12)
        Me._L04.TabIndex = 18
        Me._L04.Text = "リモート"
        '
        '_L05
        '
        Me._L05.AutoSize = True
        Me._L05.Location = New System.Drawing.Point(112, 55)
        Me._L05.Name = "_L05"
        Me._L05.Size = New System.Drawing.Size(94, 12)
        Me._L05.TabIndex = 19
        Me._L05.Text = "(PUT/GET/MOV)"
        '
        '_TB_DefLocal
        '
        Me._TB_DefLocal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._TB_DefLocal.Font = New System.Drawing.Font("ＭＳ 明朝", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB_DefLocal.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_DefLocal.Location = New System.Drawing.Point(52, 3)
        Me._TB_DefLocal.Multiline = True
        Me._TB_DefLocal.Name = "_TB_DefLocal"
        Me._TB_DefLocal.Size = New System.Drawing.Size(352, 44)
        Me._TB_DefLocal.TabIndex = 0
        '
        '_TB_DefOpe
        '
        Me._TB_DefOpe.Font = New System.Drawing.Font("ＭＳ 明朝", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB_DefOpe.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_DefOpe.Location = New System.Drawing.Point(52, 47)
        Me._TB_DefOpe.Name = "_TB_DefOpe"
        Me._TB_DefOpe.Size = New System.Drawing.Size(59, 26)
        Me._TB_DefOpe.TabIndex = 2
        Me._TB_DefOpe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_TB_DefRemoteDir
        '
        Me._TB_DefRemoteDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._TB_DefRemoteDir.Font = New System.Drawing.Font("ＭＳ 明朝", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB_DefRemoteDir.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_DefRemoteDir.Location = New System.Drawing.Point(52, 99)
        Me._TB_DefRemoteDir.Multiline = True
        Me._TB_DefRemoteDir.Name = "_TB_DefRemoteDir"
        Me._TB_DefRemoteDir.Size = New System.Drawing.Size(354, 44)
        Me._TB_DefRemoteDir.TabIndex = 15
        '
        '_TB_DefRemoteHost
        '
        Me._TB_DefRemoteHost.Font = New System.Drawing.Font("ＭＳ 明朝", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB_DefRemoteHost.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_DefRemoteHost.Location = New System.Drawing.Point(52, 73)
        Me._TB_DefRemoteHost.Name = "_TB_DefRemoteHost"
        Me._TB_DefRemoteHost.Size = New System.Drawing.Size(175, 26)
        Me._TB_DefRemoteHost.TabIndex = 16
        '
        'FormManageDef
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(409, 172)
        Me.ControlBox = False
        Me.Controls.Add(Me._TB_DefRemoteHost)
        Me.Controls.Add(Me._TB_DefRemoteDir)
        Me.Controls.Add(Me._TB_DefOpe)
        Me.Controls.Add(Me._TB_DefLocal)
        Me.Controls.Add(Me._B_DefDel)
        Me.Controls.Add(Me._B_DefCnl)
        Me.Controls.Add(Me._B_DefOK)
        Me.Controls.Add(Me._L04)
        Me.Controls.Add(Me._L03)
        Me.Controls.Add(Me._L01)
        Me.Controls.Add(Me._L02)
        Me.Controls.Add(Me._L05)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormManageDef"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "処理定義メンテ"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents _B_DefCnl As System.Windows.Forms.Button
    Friend WithEvents _B_DefDel As System.Windows.Forms.Button
    Friend WithEvents _B_DefOK As System.Windows.Forms.Button
    Friend WithEvents _L01 As System.Windows.Forms.Label
    Friend WithEvents _L02 As System.Windows.Forms.Label
    Friend WithEvents _L03 As System.Windows.Forms.Label
    Friend WithEvents _L04 As System.Windows.Forms.Label
    Friend WithEvents _L05 As System.Windows.Forms.Label
    Friend WithEvents _TB_DefLocal As System.Windows.Forms.TextBox
    Friend WithEvents _TB_DefOpe As System.Windows.Forms.TextBox
    Friend WithEvents _TB_DefRemoteDir As System.Windows.Forms.TextBox
    Friend WithEvents _TB_DefRemoteHost As System.Windows.Forms.TextBox
    Friend WithEvents _TT As System.Windows.Forms.ToolTip
End Class
