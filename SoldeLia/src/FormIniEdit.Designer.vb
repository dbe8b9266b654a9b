<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormIniEdit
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

    Friend WithEvents _B_IniAll As System.Windows.Forms.Button
    Friend WithEvents _B_IniCnl As System.Windows.Forms.Button
    Friend WithEvents _B_IniOK As System.Windows.Forms.Button
    Friend WithEvents _P As System.Windows.Forms.Panel
    Friend WithEvents _RTB_IniText As System.Windows.Forms.RichTextBox
    Friend WithEvents _TT As System.Windows.Forms.ToolTip

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormIniEdit))
        Me._B_IniAll = New System.Windows.Forms.Button()
        Me._B_IniCnl = New System.Windows.Forms.Button()
        Me._B_IniOK = New System.Windows.Forms.Button()
        Me._P = New System.Windows.Forms.Panel()
        Me._RTB_IniText = New System.Windows.Forms.RichTextBox()
        Me._TT = New System.Windows.Forms.ToolTip(Me.components)
        Me._P.SuspendLayout()
        Me.SuspendLayout()
        '
        '_B_IniAll
        '
        Me._B_IniAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_IniAll.Location = New System.Drawing.Point(343, 3)
        Me._B_IniAll.Name = "_B_IniAll"
        Me._B_IniAll.Size = New System.Drawing.Size(69, 23)
        Me._B_IniAll.TabIndex = 10
        Me._B_IniAll.TabStop = False
        Me._B_IniAll.Text = "→全ホスト"
        '
        '_B_IniCnl
        '
        Me._B_IniCnl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_IniCnl.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._B_IniCnl.Location = New System.Drawing.Point(472, 3)
        Me._B_IniCnl.Name = "_B_IniCnl"
        Me._B_IniCnl.Size = New System.Drawing.Size(56, 23)
        Me._B_IniCnl.TabIndex = 9
        Me._B_IniCnl.Text = "Cancel"
        '
        '_B_IniOK
        '
        Me._B_IniOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_IniOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me._B_IniOK.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_IniOK.Location = New System.Drawing.Point(412, 3)
        Me._B_IniOK.Name = "_B_IniOK"
        Me._B_IniOK.Size = New System.Drawing.Size(60, 23)
        Me._B_IniOK.TabIndex = 8
        Me._B_IniOK.Text = "OK"
        '
        '_P
        '
        Me._P.Controls.Add(Me._B_IniAll)
        Me._P.Controls.Add(Me._B_IniOK)
        Me._P.Controls.Add(Me._B_IniCnl)
        Me._P.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._P.Location = New System.Drawing.Point(0, 242)
        Me._P.Name = "_P"
        Me._P.Size = New System.Drawing.Size(532, 27)
        Me._P.TabIndex = 10
        '
        '_RTB_IniText
        '
        Me._RTB_IniText.Dock = System.Windows.Forms.DockStyle.Fill
        Me._RTB_IniText.Font = New System.Drawing.Font("ＭＳ 明朝", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._RTB_IniText.HideSelection = False
        Me._RTB_IniText.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._RTB_IniText.Location = New System.Drawing.Point(0, 0)
        Me._RTB_IniText.Name = "_RTB_IniText"
        Me._RTB_IniText.Size = New System.Drawing.Size(532, 242)
        Me._RTB_IniText.TabIndex = 4
        Me._RTB_IniText.Text = ""
        Me._RTB_IniText.WordWrap = False
        '
        'FormIniEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(532, 269)
        Me.ControlBox = False
        Me.Controls.Add(Me._RTB_IniText)
        Me.Controls.Add(Me._P)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormIniEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "処理定義メンテ"
        Me.TopMost = True
        Me._P.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
