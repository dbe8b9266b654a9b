Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormManageJob
    Inherits System.Windows.Forms.Form

    'フォームがコントロールをクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents _B_JobCnl As System.Windows.Forms.Button
    Friend WithEvents _B_JobDel As System.Windows.Forms.Button
    Friend WithEvents _B_JobOK As System.Windows.Forms.Button
    Friend WithEvents _L01 As System.Windows.Forms.Label
    Friend WithEvents _L02 As System.Windows.Forms.Label
    Friend WithEvents _LB_JobFileList As OzFileLB.OzFileLB
    Friend WithEvents _TB_JobFile As System.Windows.Forms.TextBox
    Friend WithEvents _TB_JobName As System.Windows.Forms.TextBox
    Friend WithEvents _TT As System.Windows.Forms.ToolTip
    Friend WithEvents _TV_Job As OzDirTV.OzDirTreeView

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormManageJob))
        Me._B_JobCnl = New System.Windows.Forms.Button()
        Me._B_JobDel = New System.Windows.Forms.Button()
        Me._B_JobOK = New System.Windows.Forms.Button()
        Me._L01 = New System.Windows.Forms.Label()
        Me._L02 = New System.Windows.Forms.Label()
        Me._LB_JobFileList = New OzFileLB.OzFileLB()
        Me._TB_JobFile = New System.Windows.Forms.TextBox()
        Me._TB_JobName = New System.Windows.Forms.TextBox()
        Me._TT = New System.Windows.Forms.ToolTip(Me.components)
        Me._TV_Job = New OzDirTV.OzDirTreeView()
        Me.SuspendLayout()
        '
        '_B_JobCnl
        '
        Me._B_JobCnl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_JobCnl.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._B_JobCnl.Location = New System.Drawing.Point(338, 330)
        Me._B_JobCnl.Name = "_B_JobCnl"
        Me._B_JobCnl.Size = New System.Drawing.Size(55, 23)
        Me._B_JobCnl.TabIndex = 9
        Me._B_JobCnl.Text = "Cancel"
        '
        '_B_JobDel
        '
        Me._B_JobDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_JobDel.DialogResult = System.Windows.Forms.DialogResult.OK
        Me._B_JobDel.Location = New System.Drawing.Point(295, 331)
        Me._B_JobDel.Name = "_B_JobDel"
        Me._B_JobDel.Size = New System.Drawing.Size(43, 22)
        Me._B_JobDel.TabIndex = 14
        Me._B_JobDel.Text = "削除"
        '
        '_B_JobOK
        '
        Me._B_JobOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_JobOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me._B_JobOK.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_JobOK.Location = New System.Drawing.Point(221, 330)
        Me._B_JobOK.Name = "_B_JobOK"
        Me._B_JobOK.Size = New System.Drawing.Size(74, 23)
        Me._B_JobOK.TabIndex = 8
        Me._B_JobOK.Text = "追加/更新"
        '
        '_L01
        '
        Me._L01.AutoSize = True
        Me._L01.Location = New System.Drawing.Point(11, 10)
        Me._L01.Name = "_L01"
        Me._L01.Size = New System.Drawing.Size(29, 12)
        Me._L01.TabIndex = 1
        Me._L01.Text = "名称"
        '
        '_L02
        '
        Me._L02.AutoSize = True
        Me._L02.Location = New System.Drawing.Point(3, 36)
        Me._L02.Name = "_L02"
        Me._L02.Size = New System.Drawing.Size(39, 12)
        Me._L02.TabIndex = 3
        Me._L02.Text = "ファイル"
        '
        '_LB_JobFileList
        '
        Me._LB_JobFileList.Font = New System.Drawing.Font("ＭＳ 明朝", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._LB_JobFileList.FormattingEnabled = True
        Me._LB_JobFileList.HorizontalScrollbar = True
        Me._LB_JobFileList.IntegralHeight = False
        Me._LB_JobFileList.ItemHeight = 15
        Me._LB_JobFileList.Location = New System.Drawing.Point(197, 57)
        Me._LB_JobFileList.MultiColumn = True
        Me._LB_JobFileList.Name = "_LB_JobFileList"
        Me._LB_JobFileList.OzDirectory = Nothing
        Me._LB_JobFileList.OzEnableZip = False
        Me._LB_JobFileList.OzExtensions = New String() {".txt"}
        Me._LB_JobFileList.OzFileOnly = True
        Me._LB_JobFileList.OzFolderOnly = False
        Me._LB_JobFileList.OzSelectedIndex = 0
        Me._LB_JobFileList.OzSelectedItem = Nothing
        Me._LB_JobFileList.OzSortByExtension = False
        Me._LB_JobFileList.OzSortByName = True
        Me._LB_JobFileList.Size = New System.Drawing.Size(196, 267)
        Me._LB_JobFileList.TabIndex = 17
        '
        '_TB_JobFile
        '
        Me._TB_JobFile.Font = New System.Drawing.Font("ＭＳ 明朝", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB_JobFile.ImeMode = System.Windows.Forms.ImeMode.Off
        Me._TB_JobFile.Location = New System.Drawing.Point(43, 30)
        Me._TB_JobFile.Name = "_TB_JobFile"
        Me._TB_JobFile.Size = New System.Drawing.Size(350, 23)
        Me._TB_JobFile.TabIndex = 2
        '
        '_TB_JobName
        '
        Me._TB_JobName.Font = New System.Drawing.Font("ＭＳ 明朝", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB_JobName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me._TB_JobName.Location = New System.Drawing.Point(43, 4)
        Me._TB_JobName.Name = "_TB_JobName"
        Me._TB_JobName.Size = New System.Drawing.Size(137, 23)
        Me._TB_JobName.TabIndex = 0
        '
        '_TV_Job
        '
        Me._TV_Job.AllowDrop = True
        Me._TV_Job.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._TV_Job.CheckBoxes = False
        Me._TV_Job.FullRowSelect = False
        Me._TV_Job.HideSelection = False
        Me._TV_Job.ImageIndex = 0
        Me._TV_Job.ImageKey = ""
        Me._TV_Job.Indent = 19
        Me._TV_Job.ItemHeight = 16
        Me._TV_Job.LabelEdit = False
        Me._TV_Job.LineColor = System.Drawing.Color.Black
        Me._TV_Job.Location = New System.Drawing.Point(43, 55)
        Me._TV_Job.Name = "_TV_Job"
        Me._TV_Job.OzEnableHover = False
        Me._TV_Job.OzEnableThumb = False
        Me._TV_Job.OzEnableZip = False
        Me._TV_Job.OzSelectedDirectory = Nothing
        Me._TV_Job.OzSelectedDrive = "C"
        Me._TV_Job.PathSeparator = "\"
        Me._TV_Job.Scrollable = True
        Me._TV_Job.SelectedImageIndex = 0
        Me._TV_Job.SelectedImageKey = ""
        Me._TV_Job.SelectedNode = Nothing
        Me._TV_Job.ShowLines = True
        Me._TV_Job.ShowNodeToolTips = True
        Me._TV_Job.ShowPlusMinus = True
        Me._TV_Job.ShowRootLines = True
        Me._TV_Job.Size = New System.Drawing.Size(148, 269)
        Me._TV_Job.StateImageList = Nothing
        Me._TV_Job.TabIndex = 15
        Me._TV_Job.TreeViewNodeSorter = Nothing
        '
        'FormManageJob
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(396, 355)
        Me.ControlBox = False
        Me.Controls.Add(Me._LB_JobFileList)
        Me.Controls.Add(Me._TV_Job)
        Me.Controls.Add(Me._B_JobDel)
        Me.Controls.Add(Me._TB_JobFile)
        Me.Controls.Add(Me._TB_JobName)
        Me.Controls.Add(Me._B_JobCnl)
        Me.Controls.Add(Me._B_JobOK)
        Me.Controls.Add(Me._L02)
        Me.Controls.Add(Me._L01)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormManageJob"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "接続定義メンテ"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
