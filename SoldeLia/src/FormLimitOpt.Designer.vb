<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLimitOpt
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

    Friend WithEvents _B_Cnl As System.Windows.Forms.Button
    Friend WithEvents _B_OK As System.Windows.Forms.Button
    Friend WithEvents _ChkB_Local_Date As System.Windows.Forms.CheckBox
    Friend WithEvents _ChkB_Local_Date_Today As System.Windows.Forms.CheckBox
    Friend WithEvents _ChkB_Remote_Date As System.Windows.Forms.CheckBox
    Friend WithEvents _ChkB_Remote_Date_Today As System.Windows.Forms.CheckBox
    Friend WithEvents _DT_Local_Date As System.Windows.Forms.DateTimePicker
    Friend WithEvents _DT_Remote_Date As System.Windows.Forms.DateTimePicker
    Friend WithEvents _L01 As System.Windows.Forms.Label
    Friend WithEvents _L02 As System.Windows.Forms.Label
    Friend WithEvents _L03 As System.Windows.Forms.Label
    Friend WithEvents _L04 As System.Windows.Forms.Label
    Friend WithEvents _TB_Local_Mask As System.Windows.Forms.TextBox
    Friend WithEvents _TB_Remote_Mask As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLimitOpt))
        Me._B_Cnl = New System.Windows.Forms.Button
        Me._B_OK = New System.Windows.Forms.Button
        Me._ChkB_Local_Date = New System.Windows.Forms.CheckBox
        Me._ChkB_Local_Date_Today = New System.Windows.Forms.CheckBox
        Me._ChkB_Remote_Date = New System.Windows.Forms.CheckBox
        Me._ChkB_Remote_Date_Today = New System.Windows.Forms.CheckBox
        Me._DT_Local_Date = New System.Windows.Forms.DateTimePicker
        Me._DT_Remote_Date = New System.Windows.Forms.DateTimePicker
        Me._L01 = New System.Windows.Forms.Label
        Me._L02 = New System.Windows.Forms.Label
        Me._L03 = New System.Windows.Forms.Label
        Me._L04 = New System.Windows.Forms.Label
        Me._TB_Local_Mask = New System.Windows.Forms.TextBox
        Me._TB_Remote_Mask = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        '_B_Cnl
        '
        Me._B_Cnl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_Cnl.Location = New System.Drawing.Point(200, 112)
        Me._B_Cnl.Name = "_B_Cnl"
        Me._B_Cnl.Size = New System.Drawing.Size(68, 24)
        Me._B_Cnl.TabIndex = 9
        Me._B_Cnl.Text = "Cancel"
        '
        '_B_OK
        '
        Me._B_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_OK.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_OK.Location = New System.Drawing.Point(132, 112)
        Me._B_OK.Name = "_B_OK"
        Me._B_OK.Size = New System.Drawing.Size(68, 24)
        Me._B_OK.TabIndex = 8
        Me._B_OK.Text = "OK"
        '
        '_ChkB_Local_Date
        '
        Me._ChkB_Local_Date.AutoSize = True
        Me._ChkB_Local_Date.Location = New System.Drawing.Point(40, 48)
        Me._ChkB_Local_Date.Name = "_ChkB_Local_Date"
        Me._ChkB_Local_Date.Size = New System.Drawing.Size(91, 16)
        Me._ChkB_Local_Date.TabIndex = 1
        Me._ChkB_Local_Date.Text = "日付指定する"
        '
        '_ChkB_Local_Date_Today
        '
        Me._ChkB_Local_Date_Today.Location = New System.Drawing.Point(40, 92)
        Me._ChkB_Local_Date_Today.Name = "_ChkB_Local_Date_Today"
        Me._ChkB_Local_Date_Today.Size = New System.Drawing.Size(16, 16)
        Me._ChkB_Local_Date_Today.TabIndex = 3
        '
        '_ChkB_Remote_Date
        '
        Me._ChkB_Remote_Date.Location = New System.Drawing.Point(156, 48)
        Me._ChkB_Remote_Date.Name = "_ChkB_Remote_Date"
        Me._ChkB_Remote_Date.Size = New System.Drawing.Size(16, 16)
        Me._ChkB_Remote_Date.TabIndex = 5
        '
        '_ChkB_Remote_Date_Today
        '
        Me._ChkB_Remote_Date_Today.Location = New System.Drawing.Point(156, 92)
        Me._ChkB_Remote_Date_Today.Name = "_ChkB_Remote_Date_Today"
        Me._ChkB_Remote_Date_Today.Size = New System.Drawing.Size(16, 16)
        Me._ChkB_Remote_Date_Today.TabIndex = 7
        '
        '_DT_Local_Date
        '
        Me._DT_Local_Date.Location = New System.Drawing.Point(40, 68)
        Me._DT_Local_Date.Name = "_DT_Local_Date"
        Me._DT_Local_Date.Size = New System.Drawing.Size(112, 19)
        Me._DT_Local_Date.TabIndex = 2
        '
        '_DT_Remote_Date
        '
        Me._DT_Remote_Date.Location = New System.Drawing.Point(156, 68)
        Me._DT_Remote_Date.Name = "_DT_Remote_Date"
        Me._DT_Remote_Date.Size = New System.Drawing.Size(112, 19)
        Me._DT_Remote_Date.TabIndex = 6
        '
        '_L01
        '
        Me._L01.AutoSize = True
        Me._L01.Location = New System.Drawing.Point(44, 10)
        Me._L01.Name = "_L01"
        Me._L01.Size = New System.Drawing.Size(43, 12)
        Me._L01.TabIndex = 0
        Me._L01.Text = "ローカル"
        '
        '_L02
        '
        Me._L02.AutoSize = True
        Me._L02.Location = New System.Drawing.Point(158, 10)
        Me._L02.Name = "_L02"
        Me._L02.Size = New System.Drawing.Size(39, 12)
        Me._L02.TabIndex = 1
        Me._L02.Text = "リモート"
        '
        '_L03
        '
        Me._L03.AutoSize = True
        Me._L03.Location = New System.Drawing.Point(7, 28)
        Me._L03.Name = "_L03"
        Me._L03.Size = New System.Drawing.Size(31, 12)
        Me._L03.TabIndex = 8
        Me._L03.Text = "マスク"
        '
        '_L04
        '
        Me._L04.AutoSize = True
        Me._L04.Location = New System.Drawing.Point(7, 94)
        Me._L04.Name = "_L04"
        Me._L04.Size = New System.Drawing.Size(29, 12)
        Me._L04.TabIndex = 17
        Me._L04.Text = "今日"
        '
        '_TB_Local_Mask
        '
        Me._TB_Local_Mask.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_Local_Mask.Location = New System.Drawing.Point(40, 24)
        Me._TB_Local_Mask.Name = "_TB_Local_Mask"
        Me._TB_Local_Mask.Size = New System.Drawing.Size(44, 19)
        Me._TB_Local_Mask.TabIndex = 0
        Me._TB_Local_Mask.Text = "*.*"
        '
        '_TB_Remote_Mask
        '
        Me._TB_Remote_Mask.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_Remote_Mask.Location = New System.Drawing.Point(156, 24)
        Me._TB_Remote_Mask.Name = "_TB_Remote_Mask"
        Me._TB_Remote_Mask.Size = New System.Drawing.Size(44, 19)
        Me._TB_Remote_Mask.TabIndex = 4
        Me._TB_Remote_Mask.Text = "*.*"
        '
        'FormLimitOpt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(270, 139)
        Me.ControlBox = False
        Me.Controls.Add(Me._TB_Remote_Mask)
        Me.Controls.Add(Me._TB_Local_Mask)
        Me.Controls.Add(Me._ChkB_Remote_Date_Today)
        Me.Controls.Add(Me._ChkB_Local_Date_Today)
        Me.Controls.Add(Me._ChkB_Remote_Date)
        Me.Controls.Add(Me._B_Cnl)
        Me.Controls.Add(Me._B_OK)
        Me.Controls.Add(Me._DT_Remote_Date)
        Me.Controls.Add(Me._DT_Local_Date)
        Me.Controls.Add(Me._L02)
        Me.Controls.Add(Me._L01)
        Me.Controls.Add(Me._L03)
        Me.Controls.Add(Me._L04)
        Me.Controls.Add(Me._ChkB_Local_Date)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormLimitOpt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "条件設定"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
