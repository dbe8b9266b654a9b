<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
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

    Friend WithEvents _BGW_Log As System.ComponentModel.BackgroundWorker
    Friend WithEvents _BGW_Prg As System.ComponentModel.BackgroundWorker
    Friend WithEvents _B_AddDef As System.Windows.Forms.Button
    Friend WithEvents _B_BackRemoteDir As System.Windows.Forms.Button
    Friend WithEvents _B_BatExec As System.Windows.Forms.Button
    Friend WithEvents _B_Con As System.Windows.Forms.Button
    Friend WithEvents _B_DelRemote As System.Windows.Forms.Button
    Friend WithEvents _B_DirectExec As System.Windows.Forms.Button
    Friend WithEvents _B_Exit As System.Windows.Forms.Button
    Friend WithEvents _B_Get As System.Windows.Forms.Button
    Friend WithEvents _B_Mil As System.Windows.Forms.Button
    Friend WithEvents _B_MkDirRemote As System.Windows.Forms.Button
    Friend WithEvents _B_Mov As System.Windows.Forms.Button
    Friend WithEvents _B_Put As System.Windows.Forms.Button
    Friend WithEvents _B_RenRemote As System.Windows.Forms.Button
    Friend WithEvents _B_Setting As System.Windows.Forms.Button
    Friend WithEvents _CH1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CH2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CH3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CH4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CH5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CH6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CH_Host As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CH_Local As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CH_Ope As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CH_Remote As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CMS1 As System.Windows.Forms.ContextMenu
    Friend WithEvents _CMS2 As System.Windows.Forms.ContextMenu
    Friend WithEvents _IL As System.Windows.Forms.ImageList
    Friend WithEvents _L01 As System.Windows.Forms.Label
    Friend WithEvents _L02 As System.Windows.Forms.Label
    Friend WithEvents _L03 As System.Windows.Forms.Label
    Friend WithEvents _LB_JobList As System.Windows.Forms.ListBox
    Friend WithEvents _LB_RemoteList As System.Windows.Forms.ListBox
    Friend WithEvents _LB_ResultList As System.Windows.Forms.ListBox
    Friend WithEvents _LV_DefList As System.Windows.Forms.ListView
    Friend WithEvents _LV_LocalFile As System.Windows.Forms.ListView
    Friend WithEvents _LV_RemoteDir As System.Windows.Forms.ListView
    Friend WithEvents _L_RemoteCurDir As System.Windows.Forms.Label
    Friend WithEvents _MI_Clr As System.Windows.Forms.MenuItem
    Friend WithEvents _MI_Edit As System.Windows.Forms.MenuItem
    Friend WithEvents _MI_Wrt As System.Windows.Forms.MenuItem
    Friend WithEvents _SC01 As System.Windows.Forms.SplitContainer
    Friend WithEvents _SC02 As System.Windows.Forms.SplitContainer
    Friend WithEvents _SC03 As System.Windows.Forms.SplitContainer
    Friend WithEvents _SC04 As System.Windows.Forms.SplitContainer
    Friend WithEvents _SC05 As System.Windows.Forms.SplitContainer
    Friend WithEvents _SC06 As System.Windows.Forms.SplitContainer
    Friend WithEvents _SC07 As System.Windows.Forms.SplitContainer
    Friend WithEvents _SC08 As System.Windows.Forms.SplitContainer
    Friend WithEvents _SC09 As System.Windows.Forms.SplitContainer
    Friend WithEvents _SC10 As System.Windows.Forms.SplitContainer
    Friend WithEvents _Sts As System.Windows.Forms.StatusStrip
    Friend WithEvents _StsMsg As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents _StsPrgB As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents _Tim As System.Windows.Forms.Timer
    Friend WithEvents _TT As System.Windows.Forms.ToolTip
    Friend WithEvents _TV_Local As OzDirTV.OzDirTreeView
    '注意: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me._BGW_Log = New System.ComponentModel.BackgroundWorker()
        Me._BGW_Prg = New System.ComponentModel.BackgroundWorker()
        Me._B_AddDef = New System.Windows.Forms.Button()
        Me._B_BackRemoteDir = New System.Windows.Forms.Button()
        Me._B_BatExec = New System.Windows.Forms.Button()
        Me._B_Con = New System.Windows.Forms.Button()
        Me._B_DelRemote = New System.Windows.Forms.Button()
        Me._B_DirectExec = New System.Windows.Forms.Button()
        Me._B_Exit = New System.Windows.Forms.Button()
        Me._B_Get = New System.Windows.Forms.Button()
        Me._B_Mil = New System.Windows.Forms.Button()
        Me._B_MkDirRemote = New System.Windows.Forms.Button()
        Me._B_Mov = New System.Windows.Forms.Button()
        Me._B_Put = New System.Windows.Forms.Button()
        Me._B_RenRemote = New System.Windows.Forms.Button()
        Me._B_Setting = New System.Windows.Forms.Button()
        Me._CH1 = New System.Windows.Forms.ColumnHeader()
        Me._CH2 = New System.Windows.Forms.ColumnHeader()
        Me._CH3 = New System.Windows.Forms.ColumnHeader()
        Me._CH4 = New System.Windows.Forms.ColumnHeader()
        Me._CH5 = New System.Windows.Forms.ColumnHeader()
        Me._CH6 = New System.Windows.Forms.ColumnHeader()
        Me._CH_Host = New System.Windows.Forms.ColumnHeader()
        Me._CH_Local = New System.Windows.Forms.ColumnHeader()
        Me._CH_Ope = New System.Windows.Forms.ColumnHeader()
        Me._CH_Remote = New System.Windows.Forms.ColumnHeader()
        Me._CMS1 = New System.Windows.Forms.ContextMenu()
        Me._CMS2 = New System.Windows.Forms.ContextMenu()
        Me._IL = New System.Windows.Forms.ImageList(Me.components)
        Me._L01 = New System.Windows.Forms.Label()
        Me._L02 = New System.Windows.Forms.Label()
        Me._L03 = New System.Windows.Forms.Label()
        Me._LB_JobList = New System.Windows.Forms.ListBox()
        Me._LB_RemoteList = New System.Windows.Forms.ListBox()
        Me._LB_ResultList = New System.Windows.Forms.ListBox()
        Me._LV_DefList = New System.Windows.Forms.ListView()
        Me._LV_LocalFile = New System.Windows.Forms.ListView()
        Me._LV_RemoteDir = New System.Windows.Forms.ListView()
        Me._L_RemoteCurDir = New System.Windows.Forms.Label()
        Me._MI_Clr = New System.Windows.Forms.MenuItem()
        Me._MI_Edit = New System.Windows.Forms.MenuItem()
        Me._MI_Wrt = New System.Windows.Forms.MenuItem()
        Me._SC01 = New System.Windows.Forms.SplitContainer()
        Me._SC02 = New System.Windows.Forms.SplitContainer()
        Me._SC03 = New System.Windows.Forms.SplitContainer()
        Me._SC04 = New System.Windows.Forms.SplitContainer()
        Me._SC05 = New System.Windows.Forms.SplitContainer()
        Me._SC06 = New System.Windows.Forms.SplitContainer()
        Me._SC07 = New System.Windows.Forms.SplitContainer()
        Me._SC08 = New System.Windows.Forms.SplitContainer()
        Me._SC09 = New System.Windows.Forms.SplitContainer()
        Me._SC10 = New System.Windows.Forms.SplitContainer()
        Me._Sts = New System.Windows.Forms.StatusStrip()
        Me._StsMsg = New System.Windows.Forms.ToolStripStatusLabel()
        Me._StsPrgB = New System.Windows.Forms.ToolStripProgressBar()
        Me._Tim = New System.Windows.Forms.Timer(Me.components)
        Me._TT = New System.Windows.Forms.ToolTip(Me.components)
        Me._TV_Local = New OzDirTV.OzDirTreeView()
        Me._SC01.Panel1.SuspendLayout()
        Me._SC01.Panel2.SuspendLayout()
        Me._SC01.SuspendLayout()
        Me._SC02.Panel1.SuspendLayout()
        Me._SC02.Panel2.SuspendLayout()
        Me._SC02.SuspendLayout()
        Me._SC03.Panel1.SuspendLayout()
        Me._SC03.Panel2.SuspendLayout()
        Me._SC03.SuspendLayout()
        Me._SC04.Panel1.SuspendLayout()
        Me._SC04.Panel2.SuspendLayout()
        Me._SC04.SuspendLayout()
        Me._SC05.Panel1.SuspendLayout()
        Me._SC05.Panel2.SuspendLayout()
        Me._SC05.SuspendLayout()
        Me._SC07.Panel1.SuspendLayout()
        Me._SC07.Panel2.SuspendLayout()
        Me._SC07.SuspendLayout()
        Me._SC08.Panel1.SuspendLayout()
        Me._SC08.Panel2.SuspendLayout()
        Me._SC08.SuspendLayout()
        Me._SC09.Panel1.SuspendLayout()
        Me._SC09.Panel2.SuspendLayout()
        Me._SC09.SuspendLayout()
        Me._SC10.Panel1.SuspendLayout()
        Me._SC10.Panel2.SuspendLayout()
        Me._SC10.SuspendLayout()
        Me._SC06.SuspendLayout()
        Me._Sts.SuspendLayout()
        Me.SuspendLayout()
        '
        '_BGW_Log
        '
        Me._BGW_Log.WorkerReportsProgress = True
        Me._BGW_Log.WorkerSupportsCancellation = True
        '
        '_BGW_Prg
        '
        Me._BGW_Prg.WorkerReportsProgress = True
        Me._BGW_Prg.WorkerSupportsCancellation = True
        '
        '_B_AddDef
        '
        Me._B_AddDef.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._B_AddDef.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_AddDef.Location = New System.Drawing.Point(4, 100)
        Me._B_AddDef.Name = "_B_AddDef"
        Me._B_AddDef.Size = New System.Drawing.Size(25, 20)
        Me._B_AddDef.TabIndex = 14
        Me._B_AddDef.Text = "▼"
        Me._TT.SetToolTip(Me._B_AddDef, "現在の転送状況を登録")
        Me._B_AddDef.UseVisualStyleBackColor = False
        '
        '_B_BackRemoteDir
        '
        Me._B_BackRemoteDir.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_BackRemoteDir.Location = New System.Drawing.Point(4, 3)
        Me._B_BackRemoteDir.Name = "_B_BackRemoteDir"
        Me._B_BackRemoteDir.Size = New System.Drawing.Size(25, 20)
        Me._B_BackRemoteDir.TabIndex = 17
        Me._B_BackRemoteDir.Text = "戻"
        Me._TT.SetToolTip(Me._B_BackRemoteDir, "親ディレクトリへ戻る")
        '
        '_B_BatExec
        '
        Me._B_BatExec.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_BatExec.AutoSize = True
        Me._B_BatExec.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_BatExec.ForeColor = System.Drawing.Color.Red
        Me._B_BatExec.Location = New System.Drawing.Point(323, 2)
        Me._B_BatExec.Name = "_B_BatExec"
        Me._B_BatExec.Size = New System.Drawing.Size(77, 22)
        Me._B_BatExec.TabIndex = 14
        Me._B_BatExec.Text = "バッチ実行"
        Me._TT.SetToolTip(Me._B_BatExec, "バッチ実行/停止")
        '
        '_B_Con
        '
        Me._B_Con.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_Con.AutoSize = True
        Me._B_Con.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_Con.Location = New System.Drawing.Point(273, 2)
        Me._B_Con.Name = "_B_Con"
        Me._B_Con.Size = New System.Drawing.Size(50, 22)
        Me._B_Con.TabIndex = 13
        Me._B_Con.Text = "接続"
        Me._TT.SetToolTip(Me._B_Con, "接続/切断")
        '
        '_B_DelRemote
        '
        Me._B_DelRemote.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_DelRemote.Location = New System.Drawing.Point(29, 3)
        Me._B_DelRemote.Name = "_B_DelRemote"
        Me._B_DelRemote.Size = New System.Drawing.Size(25, 20)
        Me._B_DelRemote.TabIndex = 18
        Me._B_DelRemote.Text = "削"
        Me._TT.SetToolTip(Me._B_DelRemote, "削除")
        '
        '_B_DirectExec
        '
        Me._B_DirectExec.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_DirectExec.AutoSize = True
        Me._B_DirectExec.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_DirectExec.Location = New System.Drawing.Point(400, 2)
        Me._B_DirectExec.Name = "_B_DirectExec"
        Me._B_DirectExec.Size = New System.Drawing.Size(63, 22)
        Me._B_DirectExec.TabIndex = 15
        Me._B_DirectExec.Text = "直接実行"
        Me._TT.SetToolTip(Me._B_DirectExec, "直接実行")
        '
        '_B_Exit
        '
        Me._B_Exit.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me._B_Exit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_Exit.AutoSize = True
        Me._B_Exit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_Exit.Location = New System.Drawing.Point(463, 2)
        Me._B_Exit.Name = "_B_Exit"
        Me._B_Exit.Size = New System.Drawing.Size(44, 22)
        Me._B_Exit.TabIndex = 16
        Me._B_Exit.Text = "終了"
        Me._TT.SetToolTip(Me._B_Exit, "プログラムの終了")
        '
        '_B_Get
        '
        Me._B_Get.Font = New System.Drawing.Font("ＭＳ 明朝", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_Get.Location = New System.Drawing.Point(4, 49)
        Me._B_Get.Name = "_B_Get"
        Me._B_Get.Size = New System.Drawing.Size(25, 18)
        Me._B_Get.TabIndex = 12
        Me._B_Get.Text = "＜"
        Me._TT.SetToolTip(Me._B_Get, "GET/ダウンロード")
        '
        '_B_Mil
        '
        Me._B_Mil.BackColor = System.Drawing.SystemColors.Control
        Me._B_Mil.Font = New System.Drawing.Font("ＭＳ 明朝", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_Mil.Location = New System.Drawing.Point(4, 5)
        Me._B_Mil.Name = "_B_Mil"
        Me._B_Mil.Size = New System.Drawing.Size(25, 18)
        Me._B_Mil.TabIndex = 10
        Me._B_Mil.Text = "≫"
        Me._TT.SetToolTip(Me._B_Mil, "PUT/ミラー")
        Me._B_Mil.UseVisualStyleBackColor = False
        '
        '_B_MkDirRemote
        '
        Me._B_MkDirRemote.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_MkDirRemote.Location = New System.Drawing.Point(54, 3)
        Me._B_MkDirRemote.Name = "_B_MkDirRemote"
        Me._B_MkDirRemote.Size = New System.Drawing.Size(25, 20)
        Me._B_MkDirRemote.TabIndex = 19
        Me._B_MkDirRemote.Text = "作"
        Me._TT.SetToolTip(Me._B_MkDirRemote, "ディレクトリ作成")
        '
        '_B_Mov
        '
        Me._B_Mov.Font = New System.Drawing.Font("ＭＳ 明朝", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_Mov.Location = New System.Drawing.Point(4, 71)
        Me._B_Mov.Name = "_B_Mov"
        Me._B_Mov.Size = New System.Drawing.Size(25, 18)
        Me._B_Mov.TabIndex = 13
        Me._B_Mov.Text = "≪"
        Me._TT.SetToolTip(Me._B_Mov, "GET/ダウンロードして削除")
        '
        '_B_Put
        '
        Me._B_Put.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._B_Put.Font = New System.Drawing.Font("ＭＳ 明朝", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_Put.Location = New System.Drawing.Point(4, 27)
        Me._B_Put.Name = "_B_Put"
        Me._B_Put.Size = New System.Drawing.Size(25, 18)
        Me._B_Put.TabIndex = 11
        Me._B_Put.Text = "＞"
        Me._TT.SetToolTip(Me._B_Put, "PUT/アップロード")
        Me._B_Put.UseVisualStyleBackColor = False
        '
        '_B_RenRemote
        '
        Me._B_RenRemote.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_RenRemote.Location = New System.Drawing.Point(79, 3)
        Me._B_RenRemote.Name = "_B_RenRemote"
        Me._B_RenRemote.Size = New System.Drawing.Size(25, 20)
        Me._B_RenRemote.TabIndex = 20
        Me._B_RenRemote.Text = "変"
        Me._TT.SetToolTip(Me._B_RenRemote, "リネーム(ファイルのみ)")
        '
        '_B_Setting
        '
        Me._B_Setting.AutoSize = True
        Me._B_Setting.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_Setting.Location = New System.Drawing.Point(94, 2)
        Me._B_Setting.Name = "_B_Setting"
        Me._B_Setting.Size = New System.Drawing.Size(49, 22)
        Me._B_Setting.TabIndex = 50
        Me._B_Setting.TabStop = False
        Me._B_Setting.Text = "設定"
        Me._TT.SetToolTip(Me._B_Setting, "設定")
        '
        '_CH1
        '
        Me._CH1.Text = "名前"
        Me._CH1.Width = 130
        '
        '_CH2
        '
        Me._CH2.Text = "サイズ"
        Me._CH2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_CH3
        '
        Me._CH3.Text = "日付"
        Me._CH3.Width = 80
        '
        '_CH4
        '
        Me._CH4.Text = "名前"
        Me._CH4.Width = 130
        '
        '_CH5
        '
        Me._CH5.Text = "サイズ"
        Me._CH5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_CH6
        '
        Me._CH6.Text = "日付"
        Me._CH6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._CH6.Width = 80
        '
        '_CH_Host
        '
        Me._CH_Host.Text = "接続先"
        '
        '_CH_Local
        '
        Me._CH_Local.Text = "ローカルファイル"
        Me._CH_Local.Width = 270
        '
        '_CH_Ope
        '
        Me._CH_Ope.Text = "-"
        Me._CH_Ope.Width = 20
        '
        '_CH_Remote
        '
        Me._CH_Remote.Text = "リモートファイル"
        Me._CH_Remote.Width = 220
        '
        '_CMS1
        '
        Me._CMS1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me._MI_Edit})
        '
        '_CMS2
        '
        Me._CMS2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me._MI_Clr, Me._MI_Wrt})
        '
        '_IL
        '
        Me._IL.ImageStream = CType(resources.GetObject("_IL.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me._IL.TransparentColor = System.Drawing.Color.Transparent
        Me._IL.Images.SetKeyName(0, "")
        Me._IL.Images.SetKeyName(1, "")
        Me._IL.Images.SetKeyName(2, "")
        Me._IL.Images.SetKeyName(3, "")
        '
        '_L01
        '
        Me._L01.AutoSize = True
        Me._L01.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._L01.ForeColor = System.Drawing.Color.Blue
        Me._L01.Location = New System.Drawing.Point(34, 7)
        Me._L01.Name = "_L01"
        Me._L01.Size = New System.Drawing.Size(60, 12)
        Me._L01.TabIndex = 27
        Me._L01.Text = "ローカル側"
        '
        '_L02
        '
        Me._L02.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._L02.AutoSize = True
        Me._L02.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._L02.ForeColor = System.Drawing.Color.Green
        Me._L02.Location = New System.Drawing.Point(215, 7)
        Me._L02.Name = "_L02"
        Me._L02.Size = New System.Drawing.Size(56, 12)
        Me._L02.TabIndex = 28
        Me._L02.Text = "リモート側"
        '
        '_L03
        '
        Me._L03.AutoSize = True
        Me._L03.Location = New System.Drawing.Point(4, 7)
        Me._L03.Name = "_L03"
        Me._L03.Size = New System.Drawing.Size(30, 12)
        Me._L03.TabIndex = 29
        Me._L03.Text = "ジョブ"
        '
        '_LB_JobList
        '
        Me._LB_JobList.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me._LB_JobList.BackColor = System.Drawing.Color.White
        Me._LB_JobList.ContextMenu = Me._CMS1
        Me._LB_JobList.Dock = System.Windows.Forms.DockStyle.Fill
        Me._LB_JobList.IntegralHeight = False
        Me._LB_JobList.ItemHeight = 12
        Me._LB_JobList.Location = New System.Drawing.Point(0, 0)
        Me._LB_JobList.Name = "_LB_JobList"
        Me._LB_JobList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me._LB_JobList.Size = New System.Drawing.Size(101, 107)
        Me._LB_JobList.TabIndex = 1
        Me._TT.SetToolTip(Me._LB_JobList, "定義ファイル一覧")
        '
        '_LB_RemoteList
        '
        Me._LB_RemoteList.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._LB_RemoteList.ContextMenu = Me._CMS1
        Me._LB_RemoteList.Dock = System.Windows.Forms.DockStyle.Fill
        Me._LB_RemoteList.HorizontalScrollbar = True
        Me._LB_RemoteList.IntegralHeight = False
        Me._LB_RemoteList.ItemHeight = 12
        Me._LB_RemoteList.Location = New System.Drawing.Point(0, 0)
        Me._LB_RemoteList.MultiColumn = True
        Me._LB_RemoteList.Name = "_LB_RemoteList"
        Me._LB_RemoteList.Size = New System.Drawing.Size(276, 61)
        Me._LB_RemoteList.TabIndex = 5
        Me._TT.SetToolTip(Me._LB_RemoteList, "リモートホスト一覧")
        '
        '_LB_ResultList
        '
        Me._LB_ResultList.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._LB_ResultList.ContextMenu = Me._CMS2
        Me._LB_ResultList.Dock = System.Windows.Forms.DockStyle.Fill
        Me._LB_ResultList.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me._LB_ResultList.Font = New System.Drawing.Font("ＭＳ 明朝", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._LB_ResultList.IntegralHeight = False
        Me._LB_ResultList.ItemHeight = 14
        Me._LB_ResultList.Location = New System.Drawing.Point(0, 0)
        Me._LB_ResultList.Name = "_LB_ResultList"
        Me._LB_ResultList.Size = New System.Drawing.Size(508, 103)
        Me._LB_ResultList.TabIndex = 8
        Me._LB_ResultList.TabStop = False
        Me._TT.SetToolTip(Me._LB_ResultList, "ログ")
        '
        '_LV_DefList
        '
        Me._LV_DefList.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._LV_DefList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._CH_Local, Me._CH_Ope, Me._CH_Host, Me._CH_Remote})
        Me._LV_DefList.ContextMenu = Me._CMS1
        Me._LV_DefList.Dock = System.Windows.Forms.DockStyle.Fill
        Me._LV_DefList.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._LV_DefList.FullRowSelect = True
        Me._LV_DefList.HideSelection = False
        Me._LV_DefList.Location = New System.Drawing.Point(0, 0)
        Me._LV_DefList.Name = "_LV_DefList"
        Me._LV_DefList.Size = New System.Drawing.Size(508, 141)
        Me._LV_DefList.TabIndex = 7
        Me._TT.SetToolTip(Me._LV_DefList, "転送定義一覧")
        Me._LV_DefList.UseCompatibleStateImageBehavior = False
        Me._LV_DefList.View = System.Windows.Forms.View.Details
        '
        '_LV_LocalFile
        '
        Me._LV_LocalFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._LV_LocalFile.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._CH4, Me._CH5, Me._CH6})
        Me._LV_LocalFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me._LV_LocalFile.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._LV_LocalFile.FullRowSelect = True
        Me._LV_LocalFile.HideSelection = False
        Me._LV_LocalFile.Location = New System.Drawing.Point(0, 0)
        Me._LV_LocalFile.Name = "_LV_LocalFile"
        Me._LV_LocalFile.Size = New System.Drawing.Size(228, 120)
        Me._LV_LocalFile.SmallImageList = Me._IL
        Me._LV_LocalFile.TabIndex = 4
        Me._TT.SetToolTip(Me._LV_LocalFile, "ローカルファイル一覧")
        Me._LV_LocalFile.UseCompatibleStateImageBehavior = False
        Me._LV_LocalFile.View = System.Windows.Forms.View.Details
        '
        '_LV_RemoteDir
        '
        Me._LV_RemoteDir.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me._LV_RemoteDir.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._LV_RemoteDir.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._CH1, Me._CH2, Me._CH3})
        Me._LV_RemoteDir.Dock = System.Windows.Forms.DockStyle.Fill
        Me._LV_RemoteDir.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._LV_RemoteDir.FullRowSelect = True
        Me._LV_RemoteDir.HideSelection = False
        Me._LV_RemoteDir.Location = New System.Drawing.Point(0, 0)
        Me._LV_RemoteDir.Name = "_LV_RemoteDir"
        Me._LV_RemoteDir.Size = New System.Drawing.Size(242, 142)
        Me._LV_RemoteDir.SmallImageList = Me._IL
        Me._LV_RemoteDir.TabIndex = 6
        Me._TT.SetToolTip(Me._LV_RemoteDir, "リモートファイル一覧")
        Me._LV_RemoteDir.UseCompatibleStateImageBehavior = False
        Me._LV_RemoteDir.View = System.Windows.Forms.View.Details
        '
        '_L_RemoteCurDir
        '
        Me._L_RemoteCurDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._L_RemoteCurDir.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._L_RemoteCurDir.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._L_RemoteCurDir.Location = New System.Drawing.Point(105, 4)
        Me._L_RemoteCurDir.Name = "_L_RemoteCurDir"
        Me._L_RemoteCurDir.Size = New System.Drawing.Size(167, 16)
        Me._L_RemoteCurDir.TabIndex = 32
        Me._L_RemoteCurDir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me._TT.SetToolTip(Me._L_RemoteCurDir, "カレントリモートパス")
        '
        '_MI_Clr
        '
        Me._MI_Clr.Index = 0
        Me._MI_Clr.Text = "クリア"
        '
        '_MI_Edit
        '
        Me._MI_Edit.Index = 0
        Me._MI_Edit.Text = "編集"
        '
        '_MI_Wrt
        '
        Me._MI_Wrt.Index = 1
        Me._MI_Wrt.Text = "書出し"
        '
        '_SC01
        '
        Me._SC01.Dock = System.Windows.Forms.DockStyle.Fill
        Me._SC01.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me._SC01.IsSplitterFixed = True
        Me._SC01.Location = New System.Drawing.Point(0, 0)
        Me._SC01.Name = "_SC01"
        Me._SC01.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        '_SC01.Panel1
        '
        Me._SC01.Panel1.Controls.Add(Me._B_Setting)
        Me._SC01.Panel1.Controls.Add(Me._B_Con)
        Me._SC01.Panel1.Controls.Add(Me._L03)
        Me._SC01.Panel1.Controls.Add(Me._B_BatExec)
        Me._SC01.Panel1.Controls.Add(Me._B_Exit)
        Me._SC01.Panel1.Controls.Add(Me._L01)
        Me._SC01.Panel1.Controls.Add(Me._B_DirectExec)
        Me._SC01.Panel1.Controls.Add(Me._L02)
        '
        '_SC01.Panel2
        '
        Me._SC01.Panel2.Controls.Add(Me._SC02)
        Me._SC01.Size = New System.Drawing.Size(508, 509)
        Me._SC01.SplitterDistance = 25
        Me._SC01.SplitterWidth = 1
        Me._SC01.TabIndex = 47
        '
        '_SC02
        '
        Me._SC02.BackColor = System.Drawing.Color.Blue
        Me._SC02.Dock = System.Windows.Forms.DockStyle.Fill
        Me._SC02.Location = New System.Drawing.Point(0, 0)
        Me._SC02.Name = "_SC02"
        Me._SC02.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        '_SC02.Panel1
        '
        Me._SC02.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me._SC02.Panel1.Controls.Add(Me._SC03)
        '
        '_SC02.Panel2
        '
        Me._SC02.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me._SC02.Panel2.Controls.Add(Me._SC10)
        Me._SC02.Size = New System.Drawing.Size(508, 483)
        Me._SC02.SplitterDistance = 231
        Me._SC02.TabIndex = 0
        '
        '_SC03
        '
        Me._SC03.BackColor = System.Drawing.Color.Blue
        Me._SC03.Dock = System.Windows.Forms.DockStyle.Fill
        Me._SC03.Location = New System.Drawing.Point(0, 0)
        Me._SC03.Name = "_SC03"
        '
        '_SC03.Panel1
        '
        Me._SC03.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me._SC03.Panel1.Controls.Add(Me._SC04)
        '
        '_SC03.Panel2
        '
        Me._SC03.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me._SC03.Panel2.Controls.Add(Me._SC07)
        Me._SC03.Size = New System.Drawing.Size(508, 231)
        Me._SC03.SplitterDistance = 228
        Me._SC03.TabIndex = 0
        '
        '_SC04
        '
        Me._SC04.BackColor = System.Drawing.Color.Blue
        Me._SC04.Dock = System.Windows.Forms.DockStyle.Fill
        Me._SC04.Location = New System.Drawing.Point(0, 0)
        Me._SC04.Name = "_SC04"
        Me._SC04.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        '_SC04.Panel1
        '
        Me._SC04.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me._SC04.Panel1.Controls.Add(Me._SC05)
        '
        '_SC04.Panel2
        '
        Me._SC04.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me._SC04.Panel2.Controls.Add(Me._LV_LocalFile)
        Me._SC04.Size = New System.Drawing.Size(228, 231)
        Me._SC04.SplitterDistance = 107
        Me._SC04.TabIndex = 0
        '
        '_SC05
        '
        Me._SC05.BackColor = System.Drawing.Color.Blue
        Me._SC05.Dock = System.Windows.Forms.DockStyle.Fill
        Me._SC05.Location = New System.Drawing.Point(0, 0)
        Me._SC05.Name = "_SC05"
        '
        '_SC05.Panel1
        '
        Me._SC05.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me._SC05.Panel1.Controls.Add(Me._LB_JobList)
        '
        '_SC05.Panel2
        '
        Me._SC05.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me._SC05.Panel2.Controls.Add(Me._TV_Local)
        Me._SC05.Size = New System.Drawing.Size(228, 107)
        Me._SC05.SplitterDistance = 101
        Me._SC05.TabIndex = 0
        '
        '_TV_Local
        '
        Me._TV_Local.AllowDrop = True
        Me._TV_Local.CheckBoxes = False
        Me._TV_Local.Dock = System.Windows.Forms.DockStyle.Fill
        Me._TV_Local.FullRowSelect = False
        Me._TV_Local.HideSelection = False
        Me._TV_Local.ImageIndex = 0
        Me._TV_Local.ImageKey = ""
        Me._TV_Local.Indent = 19
        Me._TV_Local.ItemHeight = 16
        Me._TV_Local.LabelEdit = False
        Me._TV_Local.LineColor = System.Drawing.Color.Black
        Me._TV_Local.Location = New System.Drawing.Point(0, 0)
        Me._TV_Local.Name = "_TV_Local"
        Me._TV_Local.OzEnableHover = False
        Me._TV_Local.OzEnableThumb = False
        Me._TV_Local.OzEnableZip = False
        Me._TV_Local.OzSelectedDirectory = "C:"
        Me._TV_Local.OzSelectedDrive = "c"
        Me._TV_Local.PathSeparator = "\"
        Me._TV_Local.Scrollable = True
        Me._TV_Local.SelectedImageIndex = 0
        Me._TV_Local.SelectedImageKey = ""
        Me._TV_Local.SelectedNode = Nothing
        Me._TV_Local.ShowLines = True
        Me._TV_Local.ShowNodeToolTips = True
        Me._TV_Local.ShowPlusMinus = True
        Me._TV_Local.ShowRootLines = True
        Me._TV_Local.Size = New System.Drawing.Size(123, 107)
        Me._TV_Local.StateImageList = Nothing
        Me._TV_Local.TabIndex = 0
        Me._TV_Local.TreeViewNodeSorter = Nothing
        '
        '_SC07
        '
        Me._SC07.BackColor = System.Drawing.Color.Blue
        Me._SC07.Dock = System.Windows.Forms.DockStyle.Fill
        Me._SC07.Location = New System.Drawing.Point(0, 0)
        Me._SC07.Name = "_SC07"
        Me._SC07.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        '_SC07.Panel1
        '
        Me._SC07.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me._SC07.Panel1.Controls.Add(Me._LB_RemoteList)
        '
        '_SC07.Panel2
        '
        Me._SC07.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me._SC07.Panel2.Controls.Add(Me._SC08)
        Me._SC07.Panel2MinSize = 50
        Me._SC07.Size = New System.Drawing.Size(276, 231)
        Me._SC07.SplitterDistance = 61
        Me._SC07.TabIndex = 0
        '
        '_SC08
        '
        Me._SC08.Dock = System.Windows.Forms.DockStyle.Fill
        Me._SC08.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me._SC08.IsSplitterFixed = True
        Me._SC08.Location = New System.Drawing.Point(0, 0)
        Me._SC08.Name = "_SC08"
        Me._SC08.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        '_SC08.Panel1
        '
        Me._SC08.Panel1.Controls.Add(Me._B_DelRemote)
        Me._SC08.Panel1.Controls.Add(Me._L_RemoteCurDir)
        Me._SC08.Panel1.Controls.Add(Me._B_RenRemote)
        Me._SC08.Panel1.Controls.Add(Me._B_BackRemoteDir)
        Me._SC08.Panel1.Controls.Add(Me._B_MkDirRemote)
        Me._SC08.Panel1MinSize = 23
        '
        '_SC08.Panel2
        '
        Me._SC08.Panel2.Controls.Add(Me._SC09)
        Me._SC08.Size = New System.Drawing.Size(276, 166)
        Me._SC08.SplitterDistance = 23
        Me._SC08.SplitterWidth = 1
        Me._SC08.TabIndex = 0
        '
        '_SC09
        '
        Me._SC09.Dock = System.Windows.Forms.DockStyle.Fill
        Me._SC09.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me._SC09.IsSplitterFixed = True
        Me._SC09.Location = New System.Drawing.Point(0, 0)
        Me._SC09.Name = "_SC09"
        '
        '_SC09.Panel1
        '
        Me._SC09.Panel1.Controls.Add(Me._B_Mil)
        Me._SC09.Panel1.Controls.Add(Me._B_Mov)
        Me._SC09.Panel1.Controls.Add(Me._B_AddDef)
        Me._SC09.Panel1.Controls.Add(Me._B_Put)
        Me._SC09.Panel1.Controls.Add(Me._B_Get)
        Me._SC09.Panel1MinSize = 33
        '
        '_SC09.Panel2
        '
        Me._SC09.Panel2.Controls.Add(Me._LV_RemoteDir)
        Me._SC09.Size = New System.Drawing.Size(276, 142)
        Me._SC09.SplitterDistance = 33
        Me._SC09.SplitterWidth = 1
        Me._SC09.TabIndex = 0
        '
        '_SC10
        '
        Me._SC10.BackColor = System.Drawing.Color.Blue
        Me._SC10.Dock = System.Windows.Forms.DockStyle.Fill
        Me._SC10.Location = New System.Drawing.Point(0, 0)
        Me._SC10.Name = "_SC10"
        Me._SC10.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        '_SC10.Panel1
        '
        Me._SC10.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me._SC10.Panel1.Controls.Add(Me._LV_DefList)
        '
        '_SC10.Panel2
        '
        Me._SC10.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me._SC10.Panel2.Controls.Add(Me._LB_ResultList)
        Me._SC10.Size = New System.Drawing.Size(508, 248)
        Me._SC10.SplitterDistance = 141
        Me._SC10.TabIndex = 0
        '
        '_SC06
        '
        Me._SC06.Location = New System.Drawing.Point(0, 0)
        Me._SC06.Name = "_SC06"
        Me._SC06.Size = New System.Drawing.Size(150, 100)
        Me._SC06.TabIndex = 0
        '
        '_Sts
        '
        Me._Sts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._StsMsg, Me._StsPrgB})
        Me._Sts.Location = New System.Drawing.Point(0, 509)
        Me._Sts.Name = "_Sts"
        Me._Sts.Size = New System.Drawing.Size(508, 22)
        Me._Sts.TabIndex = 46
        '
        '_StsMsg
        '
        Me._StsMsg.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._StsMsg.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me._StsMsg.Name = "_StsMsg"
        Me._StsMsg.Size = New System.Drawing.Size(391, 17)
        Me._StsMsg.Spring = True
        Me._StsMsg.Text = " "
        Me._StsMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_StsPrgB
        '
        Me._StsPrgB.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me._StsPrgB.Name = "_StsPrgB"
        Me._StsPrgB.Size = New System.Drawing.Size(100, 16)
        Me._StsPrgB.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        '_Tim
        '
        Me._Tim.Interval = 200
        '
        'FormMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(508, 531)
        Me.Controls.Add(Me._SC01)
        Me.Controls.Add(Me._Sts)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(520, 560)
        Me.Name = "FormMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SoldeLia"
        Me._SC01.Panel1.ResumeLayout(False)
        Me._SC01.Panel1.PerformLayout()
        Me._SC01.Panel2.ResumeLayout(False)
        Me._SC01.ResumeLayout(False)
        Me._SC02.Panel1.ResumeLayout(False)
        Me._SC02.Panel2.ResumeLayout(False)
        Me._SC02.ResumeLayout(False)
        Me._SC03.Panel1.ResumeLayout(False)
        Me._SC03.Panel2.ResumeLayout(False)
        Me._SC03.ResumeLayout(False)
        Me._SC04.Panel1.ResumeLayout(False)
        Me._SC04.Panel2.ResumeLayout(False)
        Me._SC04.ResumeLayout(False)
        Me._SC05.Panel1.ResumeLayout(False)
        Me._SC05.Panel2.ResumeLayout(False)
        Me._SC05.ResumeLayout(False)
        Me._SC07.Panel1.ResumeLayout(False)
        Me._SC07.Panel2.ResumeLayout(False)
        Me._SC07.ResumeLayout(False)
        Me._SC08.Panel1.ResumeLayout(False)
        Me._SC08.Panel2.ResumeLayout(False)
        Me._SC08.ResumeLayout(False)
        Me._SC09.Panel1.ResumeLayout(False)
        Me._SC09.Panel2.ResumeLayout(False)
        Me._SC09.ResumeLayout(False)
        Me._SC10.Panel1.ResumeLayout(False)
        Me._SC10.Panel2.ResumeLayout(False)
        Me._SC10.ResumeLayout(False)
        Me._SC06.ResumeLayout(False)
        Me._Sts.ResumeLayout(False)
        Me._Sts.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
