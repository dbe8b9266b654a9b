<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOpt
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

    Friend WithEvents _B_Replace As System.Windows.Forms.Button
    Friend WithEvents _B_Repeat As System.Windows.Forms.Button
    Friend WithEvents _B_Limit As System.Windows.Forms.Button
    Friend WithEvents _ChkB_WithFolder As System.Windows.Forms.CheckBox
    Friend WithEvents _ChkB_Sound As System.Windows.Forms.CheckBox
    Friend WithEvents _B_OK As System.Windows.Forms.Button
    Friend WithEvents _TV_Sound As OzDirTV.OzDirTreeView
    Friend WithEvents _LB_Sound As OzFileLB.OzFileLB
    Friend WithEvents _GB_Sound As System.Windows.Forms.GroupBox
    Friend WithEvents _TT As System.Windows.Forms.ToolTip

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormOpt))
        Me._TT = New System.Windows.Forms.ToolTip(Me.components)
        Me._B_Replace = New System.Windows.Forms.Button
        Me._B_Repeat = New System.Windows.Forms.Button
        Me._B_Limit = New System.Windows.Forms.Button
        Me._ChkB_WithFolder = New System.Windows.Forms.CheckBox
        Me._ChkB_Sound = New System.Windows.Forms.CheckBox
        Me._B_OK = New System.Windows.Forms.Button
        Me._TV_Sound = New OzDirTV.OzDirTreeView
        Me._LB_Sound = New OzFileLB.OzFileLB
        Me._GB_Sound = New System.Windows.Forms.GroupBox
        Me._GB_Sound.SuspendLayout()
        Me.SuspendLayout()
        '
        '_B_Replace
        '
        Me._B_Replace.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._B_Replace.AutoSize = True
        Me._B_Replace.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_Replace.Location = New System.Drawing.Point(98, 288)
        Me._B_Replace.Name = "_B_Replace"
        Me._B_Replace.Size = New System.Drawing.Size(45, 22)
        Me._B_Replace.TabIndex = 49
        Me._B_Replace.TabStop = False
        Me._B_Replace.Text = "置換"
        Me._TT.SetToolTip(Me._B_Replace, "変数置換設定")
        '
        '_B_Repeat
        '
        Me._B_Repeat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._B_Repeat.AutoSize = True
        Me._B_Repeat.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_Repeat.Location = New System.Drawing.Point(7, 288)
        Me._B_Repeat.Name = "_B_Repeat"
        Me._B_Repeat.Size = New System.Drawing.Size(50, 22)
        Me._B_Repeat.TabIndex = 46
        Me._B_Repeat.TabStop = False
        Me._B_Repeat.Text = "繰返し"
        Me._TT.SetToolTip(Me._B_Repeat, "繰返し項目設定")
        '
        '_B_Limit
        '
        Me._B_Limit.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me._B_Limit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._B_Limit.AutoSize = True
        Me._B_Limit.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_Limit.Location = New System.Drawing.Point(57, 288)
        Me._B_Limit.Name = "_B_Limit"
        Me._B_Limit.Size = New System.Drawing.Size(41, 22)
        Me._B_Limit.TabIndex = 47
        Me._B_Limit.TabStop = False
        Me._B_Limit.Text = "条件"
        Me._TT.SetToolTip(Me._B_Limit, "日時等条件設定")
        '
        '_ChkB_WithFolder
        '
        Me._ChkB_WithFolder.AutoSize = True
        Me._ChkB_WithFolder.Location = New System.Drawing.Point(9, 6)
        Me._ChkB_WithFolder.Name = "_ChkB_WithFolder"
        Me._ChkB_WithFolder.Size = New System.Drawing.Size(90, 16)
        Me._ChkB_WithFolder.TabIndex = 50
        Me._ChkB_WithFolder.Text = "フォルダも含む"
        Me._TT.SetToolTip(Me._ChkB_WithFolder, "サブフォルダの中身も転送")
        '
        '_ChkB_Sound
        '
        Me._ChkB_Sound.AutoSize = True
        Me._ChkB_Sound.Location = New System.Drawing.Point(5, 11)
        Me._ChkB_Sound.Name = "_ChkB_Sound"
        Me._ChkB_Sound.Size = New System.Drawing.Size(137, 16)
        Me._ChkB_Sound.TabIndex = 51
        Me._ChkB_Sound.Text = "バッチ終了音(.wavのみ)"
        '
        '_B_OK
        '
        Me._B_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_OK.AutoSize = True
        Me._B_OK.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_OK.Location = New System.Drawing.Point(238, 288)
        Me._B_OK.Name = "_B_OK"
        Me._B_OK.Size = New System.Drawing.Size(45, 22)
        Me._B_OK.TabIndex = 52
        Me._B_OK.TabStop = False
        Me._B_OK.Text = "OK"
        '
        '_TV_Sound
        '
        Me._TV_Sound.AllowDrop = True
        Me._TV_Sound.CheckBoxes = False
        Me._TV_Sound.Enabled = False
        Me._TV_Sound.FullRowSelect = False
        Me._TV_Sound.HideSelection = False
        Me._TV_Sound.ImageIndex = 0
        Me._TV_Sound.ImageKey = ""
        Me._TV_Sound.Indent = 19
        Me._TV_Sound.ItemHeight = 16
        Me._TV_Sound.LabelEdit = False
        Me._TV_Sound.LineColor = System.Drawing.Color.Black
        Me._TV_Sound.Location = New System.Drawing.Point(4, 31)
        Me._TV_Sound.Name = "_TV_Sound"
        Me._TV_Sound.OzEnableHover = False
        Me._TV_Sound.OzEnableThumb = False
        Me._TV_Sound.OzEnableZip = False
        Me._TV_Sound.OzSelectedDirectory = Nothing
        Me._TV_Sound.OzSelectedDrive = "C"
        Me._TV_Sound.PathSeparator = "\"
        Me._TV_Sound.Scrollable = True
        Me._TV_Sound.SelectedImageIndex = 0
        Me._TV_Sound.SelectedImageKey = ""
        Me._TV_Sound.SelectedNode = Nothing
        Me._TV_Sound.ShowLines = True
        Me._TV_Sound.ShowNodeToolTips = True
        Me._TV_Sound.ShowPlusMinus = True
        Me._TV_Sound.ShowRootLines = True
        Me._TV_Sound.Size = New System.Drawing.Size(136, 225)
        Me._TV_Sound.StateImageList = Nothing
        Me._TV_Sound.TabIndex = 54
        Me._TV_Sound.TreeViewNodeSorter = Nothing
        '
        '_LB_Sound
        '
        Me._LB_Sound.Enabled = False
        Me._LB_Sound.Font = New System.Drawing.Font("ＭＳ 明朝", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._LB_Sound.FormattingEnabled = True
        Me._LB_Sound.HorizontalScrollbar = True
        Me._LB_Sound.IntegralHeight = False
        Me._LB_Sound.ItemHeight = 15
        Me._LB_Sound.Location = New System.Drawing.Point(145, 31)
        Me._LB_Sound.MultiColumn = True
        Me._LB_Sound.Name = "_LB_Sound"
        Me._LB_Sound.OzDirectory = Nothing
        Me._LB_Sound.OzEnableZip = False
        Me._LB_Sound.OzExtensions = New String() {".wav"}
        Me._LB_Sound.OzFileOnly = True
        Me._LB_Sound.OzFolderOnly = False
        Me._LB_Sound.OzSelectedIndex = 0
        Me._LB_Sound.OzSelectedItem = Nothing
        Me._LB_Sound.OzSortByExtension = False
        Me._LB_Sound.OzSortByName = True
        Me._LB_Sound.ScrollAlwaysVisible = True
        Me._LB_Sound.Size = New System.Drawing.Size(125, 225)
        Me._LB_Sound.TabIndex = 55
        '
        '_GB_Sound
        '
        Me._GB_Sound.Controls.Add(Me._ChkB_Sound)
        Me._GB_Sound.Controls.Add(Me._LB_Sound)
        Me._GB_Sound.Controls.Add(Me._TV_Sound)
        Me._GB_Sound.Location = New System.Drawing.Point(4, 20)
        Me._GB_Sound.Name = "_GB_Sound"
        Me._GB_Sound.Size = New System.Drawing.Size(279, 262)
        Me._GB_Sound.TabIndex = 56
        Me._GB_Sound.TabStop = False
        '
        'FormOpt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(286, 312)
        Me.ControlBox = False
        Me.Controls.Add(Me._B_OK)
        Me.Controls.Add(Me._ChkB_WithFolder)
        Me.Controls.Add(Me._B_Replace)
        Me.Controls.Add(Me._B_Repeat)
        Me.Controls.Add(Me._B_Limit)
        Me.Controls.Add(Me._GB_Sound)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormOpt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "その他のオプション"
        Me.TopMost = True
        Me._GB_Sound.ResumeLayout(False)
        Me._GB_Sound.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
