Partial Class FormRepeatOpt
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    Friend WithEvents _B_RptCnl As System.Windows.Forms.Button
    Friend WithEvents _B_RptOK As System.Windows.Forms.Button
    Friend WithEvents _ChkB_RqTerm As System.Windows.Forms.CheckBox
    Friend WithEvents _L01 As System.Windows.Forms.Label
    Friend WithEvents _L02 As System.Windows.Forms.Label
    Friend WithEvents _L03 As System.Windows.Forms.Label
    Friend WithEvents _L04 As System.Windows.Forms.Label
    Friend WithEvents _L05 As System.Windows.Forms.Label
    Friend WithEvents _L06 As System.Windows.Forms.Label
    Friend WithEvents _TB_CurTime As System.Windows.Forms.TextBox
    Friend WithEvents _TB_DiffH As System.Windows.Forms.TextBox
    Friend WithEvents _TB_DiffM As System.Windows.Forms.TextBox
    Friend WithEvents _TB_RepeatTime As System.Windows.Forms.TextBox
    Friend WithEvents _TB_StartTime As System.Windows.Forms.TextBox
    Friend WithEvents _TT As System.Windows.Forms.ToolTip

    '※Windows フォーム デザイナでの変更を使用して変更できます。  
    'コード エディタを使用しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRepeatOpt))
        Me._B_RptCnl = New System.Windows.Forms.Button()
        Me._B_RptOK = New System.Windows.Forms.Button()
        Me._ChkB_RqTerm = New System.Windows.Forms.CheckBox()
        Me._L01 = New System.Windows.Forms.Label()
        Me._L02 = New System.Windows.Forms.Label()
        Me._L03 = New System.Windows.Forms.Label()
        Me._L04 = New System.Windows.Forms.Label()
        Me._L05 = New System.Windows.Forms.Label()
        Me._L06 = New System.Windows.Forms.Label()
        Me._TB_CurTime = New System.Windows.Forms.TextBox()
        Me._TB_DiffH = New System.Windows.Forms.TextBox()
        Me._TB_DiffM = New System.Windows.Forms.TextBox()
        Me._TB_RepeatTime = New System.Windows.Forms.TextBox()
        Me._TB_StartTime = New System.Windows.Forms.TextBox()
        Me._TT = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        '_B_RptCnl
        '
        Me._B_RptCnl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_RptCnl.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._B_RptCnl.Location = New System.Drawing.Point(96, 153)
        Me._B_RptCnl.Name = "_B_RptCnl"
        Me._B_RptCnl.Size = New System.Drawing.Size(56, 20)
        Me._B_RptCnl.TabIndex = 9
        Me._B_RptCnl.Text = "Cancel"
        '
        '_B_RptOK
        '
        Me._B_RptOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_RptOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._B_RptOK.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_RptOK.Location = New System.Drawing.Point(44, 153)
        Me._B_RptOK.Name = "_B_RptOK"
        Me._B_RptOK.Size = New System.Drawing.Size(52, 20)
        Me._B_RptOK.TabIndex = 8
        Me._B_RptOK.Text = "OK"
        '
        '_ChkB_RqTerm
        '
        Me._ChkB_RqTerm.Location = New System.Drawing.Point(68, 128)
        Me._ChkB_RqTerm.Name = "_ChkB_RqTerm"
        Me._ChkB_RqTerm.Size = New System.Drawing.Size(16, 16)
        Me._ChkB_RqTerm.TabIndex = 11
        '
        '_L01
        '
        Me._L01.AutoSize = True
        Me._L01.Location = New System.Drawing.Point(8, 8)
        Me._L01.Name = "_L01"
        Me._L01.Size = New System.Drawing.Size(53, 12)
        Me._L01.TabIndex = 12
        Me._L01.Text = "現在時刻"
        '
        '_L02
        '
        Me._L02.AutoSize = True
        Me._L02.Location = New System.Drawing.Point(8, 32)
        Me._L02.Name = "_L02"
        Me._L02.Size = New System.Drawing.Size(53, 12)
        Me._L02.TabIndex = 0
        Me._L02.Text = "開始時刻"
        '
        '_L03
        '
        Me._L03.AutoSize = True
        Me._L03.Location = New System.Drawing.Point(4, 56)
        Me._L03.Name = "_L03"
        Me._L03.Size = New System.Drawing.Size(58, 12)
        Me._L03.TabIndex = 2
        Me._L03.Text = "間隔･時間"
        '
        '_L04
        '
        Me._L04.AutoSize = True
        Me._L04.Location = New System.Drawing.Point(44, 80)
        Me._L04.Name = "_L04"
        Me._L04.Size = New System.Drawing.Size(17, 12)
        Me._L04.TabIndex = 4
        Me._L04.Text = "分"
        '
        '_L05
        '
        Me._L05.AutoSize = True
        Me._L05.Location = New System.Drawing.Point(0, 104)
        Me._L05.Name = "_L05"
        Me._L05.Size = New System.Drawing.Size(62, 12)
        Me._L05.TabIndex = 6
        Me._L05.Text = "繰返し回数"
        '
        '_L06
        '
        Me._L06.AutoSize = True
        Me._L06.Location = New System.Drawing.Point(0, 128)
        Me._L06.Name = "_L06"
        Me._L06.Size = New System.Drawing.Size(65, 12)
        Me._L06.TabIndex = 10
        Me._L06.Text = "実行後終了"
        '
        '_TB_CurTime
        '
        Me._TB_CurTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._TB_CurTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB_CurTime.Location = New System.Drawing.Point(64, 4)
        Me._TB_CurTime.Name = "_TB_CurTime"
        Me._TB_CurTime.ReadOnly = True
        Me._TB_CurTime.Size = New System.Drawing.Size(72, 19)
        Me._TB_CurTime.TabIndex = 13
        Me._TB_CurTime.TabStop = False
        Me._TB_CurTime.Text = "0:00:00"
        Me._TB_CurTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_TB_DiffH
        '
        Me._TB_DiffH.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_DiffH.Location = New System.Drawing.Point(64, 52)
        Me._TB_DiffH.Name = "_TB_DiffH"
        Me._TB_DiffH.Size = New System.Drawing.Size(28, 19)
        Me._TB_DiffH.TabIndex = 3
        Me._TB_DiffH.Text = "0"
        Me._TB_DiffH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_TB_DiffM
        '
        Me._TB_DiffM.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_DiffM.Location = New System.Drawing.Point(64, 76)
        Me._TB_DiffM.Name = "_TB_DiffM"
        Me._TB_DiffM.Size = New System.Drawing.Size(28, 19)
        Me._TB_DiffM.TabIndex = 5
        Me._TB_DiffM.Text = "0"
        Me._TB_DiffM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_TB_RepeatTime
        '
        Me._TB_RepeatTime.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_RepeatTime.Location = New System.Drawing.Point(64, 100)
        Me._TB_RepeatTime.Name = "_TB_RepeatTime"
        Me._TB_RepeatTime.Size = New System.Drawing.Size(28, 19)
        Me._TB_RepeatTime.TabIndex = 7
        Me._TB_RepeatTime.Text = "0"
        Me._TB_RepeatTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_TB_StartTime
        '
        Me._TB_StartTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB_StartTime.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_StartTime.Location = New System.Drawing.Point(64, 28)
        Me._TB_StartTime.Name = "_TB_StartTime"
        Me._TB_StartTime.Size = New System.Drawing.Size(72, 19)
        Me._TB_StartTime.TabIndex = 1
        Me._TB_StartTime.Text = "0:00:00"
        Me._TB_StartTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FormRepeatOpt
        '
        Me.AcceptButton = Me._B_RptOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.AutoSize = True
        Me.CancelButton = Me._B_RptCnl
        Me.ClientSize = New System.Drawing.Size(154, 175)
        Me.ControlBox = False
        Me.Controls.Add(Me._TB_CurTime)
        Me.Controls.Add(Me._TB_RepeatTime)
        Me.Controls.Add(Me._TB_DiffM)
        Me.Controls.Add(Me._TB_DiffH)
        Me.Controls.Add(Me._TB_StartTime)
        Me.Controls.Add(Me._ChkB_RqTerm)
        Me.Controls.Add(Me._B_RptCnl)
        Me.Controls.Add(Me._B_RptOK)
        Me.Controls.Add(Me._L01)
        Me.Controls.Add(Me._L06)
        Me.Controls.Add(Me._L05)
        Me.Controls.Add(Me._L04)
        Me.Controls.Add(Me._L03)
        Me.Controls.Add(Me._L02)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormRepeatOpt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "繰り返し設定"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
