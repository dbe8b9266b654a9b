<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormReplaceVar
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

    Friend WithEvents _B01 As System.Windows.Forms.Button
    Friend WithEvents _B02 As System.Windows.Forms.Button
    Friend WithEvents _B03 As System.Windows.Forms.Button
    Friend WithEvents _B04 As System.Windows.Forms.Button
    Friend WithEvents _B05 As System.Windows.Forms.Button
    Friend WithEvents _B06 As System.Windows.Forms.Button
    Friend WithEvents _B07 As System.Windows.Forms.Button
    Friend WithEvents _B08 As System.Windows.Forms.Button
    Friend WithEvents _B09 As System.Windows.Forms.Button
    Friend WithEvents _L01 As System.Windows.Forms.Label
    Friend WithEvents _L02 As System.Windows.Forms.Label
    Friend WithEvents _TB_N_01 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_N_02 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_N_03 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_N_04 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_N_05 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_N_06 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_N_07 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_N_08 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_N_09 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_N_10 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_V_01 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_V_02 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_V_03 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_V_04 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_V_05 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_V_06 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_V_07 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_V_08 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_V_09 As System.Windows.Forms.TextBox
    Friend WithEvents _TB_V_10 As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormReplaceVar))
        Me._B01 = New System.Windows.Forms.Button()
        Me._B02 = New System.Windows.Forms.Button()
        Me._B03 = New System.Windows.Forms.Button()
        Me._B04 = New System.Windows.Forms.Button()
        Me._B05 = New System.Windows.Forms.Button()
        Me._B06 = New System.Windows.Forms.Button()
        Me._B07 = New System.Windows.Forms.Button()
        Me._B08 = New System.Windows.Forms.Button()
        Me._B09 = New System.Windows.Forms.Button()
        Me._L01 = New System.Windows.Forms.Label()
        Me._L02 = New System.Windows.Forms.Label()
        Me._TB_N_01 = New System.Windows.Forms.TextBox()
        Me._TB_N_02 = New System.Windows.Forms.TextBox()
        Me._TB_N_03 = New System.Windows.Forms.TextBox()
        Me._TB_N_04 = New System.Windows.Forms.TextBox()
        Me._TB_N_05 = New System.Windows.Forms.TextBox()
        Me._TB_N_06 = New System.Windows.Forms.TextBox()
        Me._TB_N_07 = New System.Windows.Forms.TextBox()
        Me._TB_N_08 = New System.Windows.Forms.TextBox()
        Me._TB_N_09 = New System.Windows.Forms.TextBox()
        Me._TB_N_10 = New System.Windows.Forms.TextBox()
        Me._TB_V_01 = New System.Windows.Forms.TextBox()
        Me._TB_V_02 = New System.Windows.Forms.TextBox()
        Me._TB_V_03 = New System.Windows.Forms.TextBox()
        Me._TB_V_04 = New System.Windows.Forms.TextBox()
        Me._TB_V_05 = New System.Windows.Forms.TextBox()
        Me._TB_V_06 = New System.Windows.Forms.TextBox()
        Me._TB_V_07 = New System.Windows.Forms.TextBox()
        Me._TB_V_08 = New System.Windows.Forms.TextBox()
        Me._TB_V_09 = New System.Windows.Forms.TextBox()
        Me._TB_V_10 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        '_B01
        '
        Me._B01.Location = New System.Drawing.Point(0, 224)
        Me._B01.Name = "_B01"
        Me._B01.Size = New System.Drawing.Size(48, 20)
        Me._B01.TabIndex = 22
        Me._B01.Text = "年4桁"
        '
        '_B02
        '
        Me._B02.Location = New System.Drawing.Point(56, 224)
        Me._B02.Name = "_B02"
        Me._B02.Size = New System.Drawing.Size(48, 20)
        Me._B02.TabIndex = 23
        Me._B02.Text = "年2桁"
        '
        '_B03
        '
        Me._B03.Location = New System.Drawing.Point(112, 224)
        Me._B03.Name = "_B03"
        Me._B03.Size = New System.Drawing.Size(48, 20)
        Me._B03.TabIndex = 24
        Me._B03.Text = "月"
        '
        '_B04
        '
        Me._B04.Location = New System.Drawing.Point(0, 248)
        Me._B04.Name = "_B04"
        Me._B04.Size = New System.Drawing.Size(48, 20)
        Me._B04.TabIndex = 25
        Me._B04.Text = "日"
        '
        '_B05
        '
        Me._B05.Location = New System.Drawing.Point(56, 248)
        Me._B05.Name = "_B05"
        Me._B05.Size = New System.Drawing.Size(48, 20)
        Me._B05.TabIndex = 26
        Me._B05.Text = "時"
        '
        '_B06
        '
        Me._B06.Location = New System.Drawing.Point(112, 248)
        Me._B06.Name = "_B06"
        Me._B06.Size = New System.Drawing.Size(48, 20)
        Me._B06.TabIndex = 27
        Me._B06.Text = "分"
        '
        '_B07
        '
        Me._B07.Location = New System.Drawing.Point(0, 272)
        Me._B07.Name = "_B07"
        Me._B07.Size = New System.Drawing.Size(48, 20)
        Me._B07.TabIndex = 28
        Me._B07.Text = "ｸﾘｱ"
        '
        '_B08
        '
        Me._B08.Location = New System.Drawing.Point(56, 272)
        Me._B08.Name = "_B08"
        Me._B08.Size = New System.Drawing.Size(48, 20)
        Me._B08.TabIndex = 31
        Me._B08.Text = "全ｸﾘｱ"
        '
        '_B09
        '
        Me._B09.Location = New System.Drawing.Point(112, 272)
        Me._B09.Name = "_B09"
        Me._B09.Size = New System.Drawing.Size(48, 20)
        Me._B09.TabIndex = 30
        Me._B09.Text = "Cancel"
        '
        '_L01
        '
        Me._L01.AutoSize = True
        Me._L01.Location = New System.Drawing.Point(4, 4)
        Me._L01.Name = "_L01"
        Me._L01.Size = New System.Drawing.Size(41, 12)
        Me._L01.TabIndex = 1
        Me._L01.Text = "変数名"
        '
        '_L02
        '
        Me._L02.AutoSize = True
        Me._L02.Location = New System.Drawing.Point(84, 4)
        Me._L02.Name = "_L02"
        Me._L02.Size = New System.Drawing.Size(17, 12)
        Me._L02.TabIndex = 3
        Me._L02.Text = "値"
        '
        '_TB_N_01
        '
        Me._TB_N_01.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._TB_N_01.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_N_01.Location = New System.Drawing.Point(0, 20)
        Me._TB_N_01.Name = "_TB_N_01"
        Me._TB_N_01.ReadOnly = True
        Me._TB_N_01.Size = New System.Drawing.Size(76, 19)
        Me._TB_N_01.TabIndex = 99
        Me._TB_N_01.TabStop = False
        '
        '_TB_N_02
        '
        Me._TB_N_02.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._TB_N_02.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_N_02.Location = New System.Drawing.Point(0, 40)
        Me._TB_N_02.Name = "_TB_N_02"
        Me._TB_N_02.ReadOnly = True
        Me._TB_N_02.Size = New System.Drawing.Size(76, 19)
        Me._TB_N_02.TabIndex = 4
        Me._TB_N_02.TabStop = False
        '
        '_TB_N_03
        '
        Me._TB_N_03.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._TB_N_03.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_N_03.Location = New System.Drawing.Point(0, 60)
        Me._TB_N_03.Name = "_TB_N_03"
        Me._TB_N_03.ReadOnly = True
        Me._TB_N_03.Size = New System.Drawing.Size(76, 19)
        Me._TB_N_03.TabIndex = 6
        Me._TB_N_03.TabStop = False
        '
        '_TB_N_04
        '
        Me._TB_N_04.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._TB_N_04.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_N_04.Location = New System.Drawing.Point(0, 80)
        Me._TB_N_04.Name = "_TB_N_04"
        Me._TB_N_04.ReadOnly = True
        Me._TB_N_04.Size = New System.Drawing.Size(76, 19)
        Me._TB_N_04.TabIndex = 8
        Me._TB_N_04.TabStop = False
        '
        '_TB_N_05
        '
        Me._TB_N_05.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._TB_N_05.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_N_05.Location = New System.Drawing.Point(0, 100)
        Me._TB_N_05.Name = "_TB_N_05"
        Me._TB_N_05.ReadOnly = True
        Me._TB_N_05.Size = New System.Drawing.Size(76, 19)
        Me._TB_N_05.TabIndex = 10
        Me._TB_N_05.TabStop = False
        '
        '_TB_N_06
        '
        Me._TB_N_06.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._TB_N_06.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_N_06.Location = New System.Drawing.Point(0, 120)
        Me._TB_N_06.Name = "_TB_N_06"
        Me._TB_N_06.ReadOnly = True
        Me._TB_N_06.Size = New System.Drawing.Size(76, 19)
        Me._TB_N_06.TabIndex = 12
        Me._TB_N_06.TabStop = False
        '
        '_TB_N_07
        '
        Me._TB_N_07.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._TB_N_07.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_N_07.Location = New System.Drawing.Point(0, 140)
        Me._TB_N_07.Name = "_TB_N_07"
        Me._TB_N_07.ReadOnly = True
        Me._TB_N_07.Size = New System.Drawing.Size(76, 19)
        Me._TB_N_07.TabIndex = 14
        Me._TB_N_07.TabStop = False
        '
        '_TB_N_08
        '
        Me._TB_N_08.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._TB_N_08.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_N_08.Location = New System.Drawing.Point(0, 160)
        Me._TB_N_08.Name = "_TB_N_08"
        Me._TB_N_08.ReadOnly = True
        Me._TB_N_08.Size = New System.Drawing.Size(76, 19)
        Me._TB_N_08.TabIndex = 16
        Me._TB_N_08.TabStop = False
        '
        '_TB_N_09
        '
        Me._TB_N_09.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._TB_N_09.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_N_09.Location = New System.Drawing.Point(0, 180)
        Me._TB_N_09.Name = "_TB_N_09"
        Me._TB_N_09.ReadOnly = True
        Me._TB_N_09.Size = New System.Drawing.Size(76, 19)
        Me._TB_N_09.TabIndex = 18
        Me._TB_N_09.TabStop = False
        '
        '_TB_N_10
        '
        Me._TB_N_10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._TB_N_10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_N_10.Location = New System.Drawing.Point(0, 200)
        Me._TB_N_10.Name = "_TB_N_10"
        Me._TB_N_10.ReadOnly = True
        Me._TB_N_10.Size = New System.Drawing.Size(76, 19)
        Me._TB_N_10.TabIndex = 20
        Me._TB_N_10.TabStop = False
        '
        '_TB_V_01
        '
        Me._TB_V_01.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_V_01.Location = New System.Drawing.Point(76, 20)
        Me._TB_V_01.Name = "_TB_V_01"
        Me._TB_V_01.Size = New System.Drawing.Size(88, 19)
        Me._TB_V_01.TabIndex = 2
        '
        '_TB_V_02
        '
        Me._TB_V_02.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_V_02.Location = New System.Drawing.Point(76, 40)
        Me._TB_V_02.Name = "_TB_V_02"
        Me._TB_V_02.Size = New System.Drawing.Size(88, 19)
        Me._TB_V_02.TabIndex = 5
        '
        '_TB_V_03
        '
        Me._TB_V_03.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_V_03.Location = New System.Drawing.Point(76, 60)
        Me._TB_V_03.Name = "_TB_V_03"
        Me._TB_V_03.Size = New System.Drawing.Size(88, 19)
        Me._TB_V_03.TabIndex = 7
        '
        '_TB_V_04
        '
        Me._TB_V_04.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_V_04.Location = New System.Drawing.Point(76, 80)
        Me._TB_V_04.Name = "_TB_V_04"
        Me._TB_V_04.Size = New System.Drawing.Size(88, 19)
        Me._TB_V_04.TabIndex = 9
        '
        '_TB_V_05
        '
        Me._TB_V_05.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_V_05.Location = New System.Drawing.Point(76, 100)
        Me._TB_V_05.Name = "_TB_V_05"
        Me._TB_V_05.Size = New System.Drawing.Size(88, 19)
        Me._TB_V_05.TabIndex = 11
        '
        '_TB_V_06
        '
        Me._TB_V_06.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_V_06.Location = New System.Drawing.Point(76, 120)
        Me._TB_V_06.Name = "_TB_V_06"
        Me._TB_V_06.Size = New System.Drawing.Size(88, 19)
        Me._TB_V_06.TabIndex = 13
        '
        '_TB_V_07
        '
        Me._TB_V_07.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_V_07.Location = New System.Drawing.Point(76, 140)
        Me._TB_V_07.Name = "_TB_V_07"
        Me._TB_V_07.Size = New System.Drawing.Size(88, 19)
        Me._TB_V_07.TabIndex = 15
        '
        '_TB_V_08
        '
        Me._TB_V_08.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_V_08.Location = New System.Drawing.Point(76, 160)
        Me._TB_V_08.Name = "_TB_V_08"
        Me._TB_V_08.Size = New System.Drawing.Size(88, 19)
        Me._TB_V_08.TabIndex = 17
        '
        '_TB_V_09
        '
        Me._TB_V_09.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_V_09.Location = New System.Drawing.Point(76, 180)
        Me._TB_V_09.Name = "_TB_V_09"
        Me._TB_V_09.Size = New System.Drawing.Size(88, 19)
        Me._TB_V_09.TabIndex = 19
        '
        '_TB_V_10
        '
        Me._TB_V_10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_V_10.Location = New System.Drawing.Point(76, 200)
        Me._TB_V_10.Name = "_TB_V_10"
        Me._TB_V_10.Size = New System.Drawing.Size(88, 19)
        Me._TB_V_10.TabIndex = 21
        '
        'FormReplaceVar
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(166, 295)
        Me.ControlBox = False
        Me.Controls.Add(Me._B08)
        Me.Controls.Add(Me._B09)
        Me.Controls.Add(Me._B07)
        Me.Controls.Add(Me._B06)
        Me.Controls.Add(Me._B05)
        Me.Controls.Add(Me._B04)
        Me.Controls.Add(Me._B03)
        Me.Controls.Add(Me._B02)
        Me.Controls.Add(Me._B01)
        Me.Controls.Add(Me._TB_V_10)
        Me.Controls.Add(Me._TB_N_10)
        Me.Controls.Add(Me._TB_V_09)
        Me.Controls.Add(Me._TB_N_09)
        Me.Controls.Add(Me._TB_V_08)
        Me.Controls.Add(Me._TB_N_08)
        Me.Controls.Add(Me._TB_V_07)
        Me.Controls.Add(Me._TB_N_07)
        Me.Controls.Add(Me._TB_V_06)
        Me.Controls.Add(Me._TB_N_06)
        Me.Controls.Add(Me._TB_V_05)
        Me.Controls.Add(Me._TB_N_05)
        Me.Controls.Add(Me._TB_V_04)
        Me.Controls.Add(Me._TB_N_04)
        Me.Controls.Add(Me._TB_V_03)
        Me.Controls.Add(Me._TB_N_03)
        Me.Controls.Add(Me._TB_V_02)
        Me.Controls.Add(Me._TB_N_02)
        Me.Controls.Add(Me._TB_V_01)
        Me.Controls.Add(Me._TB_N_01)
        Me.Controls.Add(Me._L02)
        Me.Controls.Add(Me._L01)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormReplaceVar"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "変数置換"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
