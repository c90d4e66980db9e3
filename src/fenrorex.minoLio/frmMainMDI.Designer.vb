<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainMDI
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainMDI))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AudioPlayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AudioStopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.RenewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.PageSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom50ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom75ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom100ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom125ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom150ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom200ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommonSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddBookToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GaijiInstallToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionCheckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FenrorexLinkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsMenu = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.AudioPlayToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.AudioStopToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.RenewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ZoomToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Zoom50ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom75ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom100ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom125ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom150ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Zoom200ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutputToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.PageSettingToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CommonSettingStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GoBackToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip.SuspendLayout()
        Me.tsMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'BottomToolStripPanel
        '
        Me.BottomToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
        Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BottomToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'TopToolStripPanel
        '
        Me.TopToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopToolStripPanel.Name = "TopToolStripPanel"
        Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TopToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'RightToolStripPanel
        '
        Me.RightToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.RightToolStripPanel.Name = "RightToolStripPanel"
        Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RightToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'LeftToolStripPanel
        '
        Me.LeftToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
        Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LeftToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'ContentPanel
        '
        Me.ContentPanel.AutoScroll = True
        Me.ContentPanel.Enabled = False
        Me.ContentPanel.Size = New System.Drawing.Size(876, 538)
        Me.ContentPanel.Visible = False
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.AudioPlayToolStripMenuItem, Me.AudioStopToolStripMenuItem, Me.ToolStripSeparator3, Me.RenewToolStripMenuItem, Me.ToolStripSeparator4, Me.PrintToolStripMenuItem, Me.OutputToolStripMenuItem, Me.ToolStripSeparator9, Me.PageSettingToolStripMenuItem, Me.ToolStripSeparator5, Me.ExitToolStripMenuItem})
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(85, 22)
        Me.FileMenu.Text = "ファイル(&F)"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Image = My.Resources.Resources.tool_new
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.NewToolStripMenuItem.Text = "新規作成(&N)"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = My.Resources.Resources.tool_open
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.OpenToolStripMenuItem.Text = "開く(&O)"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = My.Resources.Resources.tool_save
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.SaveToolStripMenuItem.Text = "保存(&S)"
        '
        'AudioPlayToolStripMenuItem
        '
        Me.AudioPlayToolStripMenuItem.Image = My.Resources.Resources.tool_save
        Me.AudioPlayToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.AudioPlayToolStripMenuItem.Name = "AudioPlayToolStripMenuItem"
        Me.AudioPlayToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.AudioPlayToolStripMenuItem.Text = "音声試聴"
        '
        'AudioStopToolStripMenuItem
        '
        Me.AudioStopToolStripMenuItem.Image = My.Resources.Resources.tool_save
        Me.AudioStopToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.AudioStopToolStripMenuItem.Name = "AudioStopToolStripMenuItem"
        Me.AudioStopToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.AudioStopToolStripMenuItem.Text = "音声停止"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(223, 6)
        '
        'RenewToolStripMenuItem
        '
        Me.RenewToolStripMenuItem.Image = My.Resources.Resources.tool_recreate
        Me.RenewToolStripMenuItem.Name = "RenewToolStripMenuItem"
        Me.RenewToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.RenewToolStripMenuItem.Text = "再作成(&R)"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(223, 6)
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Image = My.Resources.Resources.tool_print
        Me.PrintToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.PrintToolStripMenuItem.Text = "印刷(&P)"
        '
        'OutputToolStripMenuItem
        '
        Me.OutputToolStripMenuItem.Image = My.Resources.Resources.tool_wp
        Me.OutputToolStripMenuItem.Name = "OutputToolStripMenuItem"
        Me.OutputToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.OutputToolStripMenuItem.Text = "出力"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(223, 6)
        '
        'PageSettingToolStripMenuItem
        '
        Me.PageSettingToolStripMenuItem.Image = My.Resources.Resources.tool_layout
        Me.PageSettingToolStripMenuItem.Name = "PageSettingToolStripMenuItem"
        Me.PageSettingToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.PageSettingToolStripMenuItem.Text = "書式設定"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(223, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.ExitToolStripMenuItem.Text = "アプリケーションの終了(&X)"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarToolStripMenuItem, Me.ZoomToolStripMenuItem})
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(62, 22)
        Me.ViewMenu.Text = "表示(&V)"
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.ToolBarToolStripMenuItem.Text = "ツール バー(&T)"
        '
        'ZoomToolStripMenuItem
        '
        Me.ZoomToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Zoom50ToolStripMenuItem2, Me.Zoom75ToolStripMenuItem2, Me.Zoom100ToolStripMenuItem2, Me.Zoom125ToolStripMenuItem2, Me.Zoom150ToolStripMenuItem2, Me.Zoom200ToolStripMenuItem2})
        Me.ZoomToolStripMenuItem.Image = My.Resources.Resources.tool_preview
        Me.ZoomToolStripMenuItem.Name = "ZoomToolStripMenuItem"
        Me.ZoomToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.ZoomToolStripMenuItem.Text = "拡大／縮小"
        '
        'Zoom50ToolStripMenuItem2
        '
        Me.Zoom50ToolStripMenuItem2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Zoom50ToolStripMenuItem2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom50ToolStripMenuItem2.Name = "Zoom50ToolStripMenuItem2"
        Me.Zoom50ToolStripMenuItem2.Size = New System.Drawing.Size(109, 22)
        Me.Zoom50ToolStripMenuItem2.Text = "50%"
        Me.Zoom50ToolStripMenuItem2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Zoom75ToolStripMenuItem2
        '
        Me.Zoom75ToolStripMenuItem2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Zoom75ToolStripMenuItem2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom75ToolStripMenuItem2.Name = "Zoom75ToolStripMenuItem2"
        Me.Zoom75ToolStripMenuItem2.Size = New System.Drawing.Size(109, 22)
        Me.Zoom75ToolStripMenuItem2.Text = "75%"
        Me.Zoom75ToolStripMenuItem2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Zoom100ToolStripMenuItem2
        '
        Me.Zoom100ToolStripMenuItem2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Zoom100ToolStripMenuItem2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom100ToolStripMenuItem2.Name = "Zoom100ToolStripMenuItem2"
        Me.Zoom100ToolStripMenuItem2.Size = New System.Drawing.Size(109, 22)
        Me.Zoom100ToolStripMenuItem2.Text = "100%"
        Me.Zoom100ToolStripMenuItem2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Zoom125ToolStripMenuItem2
        '
        Me.Zoom125ToolStripMenuItem2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Zoom125ToolStripMenuItem2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom125ToolStripMenuItem2.Name = "Zoom125ToolStripMenuItem2"
        Me.Zoom125ToolStripMenuItem2.Size = New System.Drawing.Size(109, 22)
        Me.Zoom125ToolStripMenuItem2.Text = "125%"
        Me.Zoom125ToolStripMenuItem2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Zoom150ToolStripMenuItem2
        '
        Me.Zoom150ToolStripMenuItem2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Zoom150ToolStripMenuItem2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom150ToolStripMenuItem2.Name = "Zoom150ToolStripMenuItem2"
        Me.Zoom150ToolStripMenuItem2.Size = New System.Drawing.Size(109, 22)
        Me.Zoom150ToolStripMenuItem2.Text = "150%"
        Me.Zoom150ToolStripMenuItem2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Zoom200ToolStripMenuItem2
        '
        Me.Zoom200ToolStripMenuItem2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Zoom200ToolStripMenuItem2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom200ToolStripMenuItem2.Name = "Zoom200ToolStripMenuItem2"
        Me.Zoom200ToolStripMenuItem2.Size = New System.Drawing.Size(109, 22)
        Me.Zoom200ToolStripMenuItem2.Text = "200%"
        Me.Zoom200ToolStripMenuItem2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolsMenu
        '
        Me.ToolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommonSettingToolStripMenuItem, Me.ToolStripSeparator10, Me.AddBookToolStripMenuItem, Me.GaijiInstallToolStripMenuItem})
        Me.ToolsMenu.Name = "ToolsMenu"
        Me.ToolsMenu.Size = New System.Drawing.Size(74, 22)
        Me.ToolsMenu.Text = "ツール(&T)"
        '
        'CommonSettingToolStripMenuItem
        '
        Me.CommonSettingToolStripMenuItem.Image = My.Resources.Resources.tool_settings
        Me.CommonSettingToolStripMenuItem.Name = "CommonSettingToolStripMenuItem"
        Me.CommonSettingToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.CommonSettingToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.CommonSettingToolStripMenuItem.Text = "各種設定(&O)"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(205, 6)
        '
        'AddBookToolStripMenuItem
        '
        Me.AddBookToolStripMenuItem.Name = "AddBookToolStripMenuItem"
        Me.AddBookToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.AddBookToolStripMenuItem.Text = "書籍追加"
        '
        'GaijiInstallToolStripMenuItem
        '
        Me.GaijiInstallToolStripMenuItem.Name = "GaijiInstallToolStripMenuItem"
        Me.GaijiInstallToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.GaijiInstallToolStripMenuItem.Text = "外字をインストールする"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem, Me.ToolStripSeparator8, Me.AboutToolStripMenuItem, Me.VersionCheckToolStripMenuItem, Me.FenrorexLinkToolStripMenuItem})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(75, 22)
        Me.HelpMenu.Text = "ヘルプ(&H)"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.HelpToolStripMenuItem.Text = "目次(&C)"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(217, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.AboutToolStripMenuItem.Text = "バージョン情報(&A)..."
        '
        'VersionCheckToolStripMenuItem
        '
        Me.VersionCheckToolStripMenuItem.Name = "VersionCheckToolStripMenuItem"
        Me.VersionCheckToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.VersionCheckToolStripMenuItem.Text = "プログラムの更新"
        '
        'FenrorexLinkToolStripMenuItem
        '
        Me.FenrorexLinkToolStripMenuItem.Name = "FenrorexLinkToolStripMenuItem"
        Me.FenrorexLinkToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.FenrorexLinkToolStripMenuItem.Text = "書籍の最新情報を確認する"
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ViewMenu, Me.ToolsMenu, Me.HelpMenu})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MenuStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip.Size = New System.Drawing.Size(1016, 26)
        Me.MenuStrip.TabIndex = 0
        Me.MenuStrip.Text = "MenuStrip"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 63)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 63)
        '
        'tsMenu
        '
        Me.tsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.AudioPlayToolStripButton, Me.AudioStopToolStripButton, Me.ToolStripSeparator1, Me.RenewToolStripButton, Me.ToolStripSeparator2, Me.PrintToolStripButton, Me.ZoomToolStripDropDownButton, Me.OutputToolStripButton, Me.ToolStripSeparator6, Me.PageSettingToolStripButton, Me.CommonSettingStripButton, Me.ToolStripSeparator7, Me.HelpToolStripButton, Me.GoBackToolStripButton})
        Me.tsMenu.Location = New System.Drawing.Point(0, 26)
        Me.tsMenu.Name = "tsMenu"
        Me.tsMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tsMenu.Size = New System.Drawing.Size(1016, 63)
        Me.tsMenu.TabIndex = 1
        Me.tsMenu.Text = "ToolStrip"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.AutoSize = False
        Me.NewToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NewToolStripButton.Image = My.Resources.Resources.tool_new
        Me.NewToolStripButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(60, 60)
        Me.NewToolStripButton.Text = "新規"
        Me.NewToolStripButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NewToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.AutoSize = False
        Me.OpenToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OpenToolStripButton.Image = My.Resources.Resources.tool_open
        Me.OpenToolStripButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(60, 60)
        Me.OpenToolStripButton.Text = "開く"
        Me.OpenToolStripButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OpenToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.AutoSize = False
        Me.SaveToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SaveToolStripButton.Image = My.Resources.Resources.tool_save
        Me.SaveToolStripButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(60, 60)
        Me.SaveToolStripButton.Text = "保存"
        Me.SaveToolStripButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SaveToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'AudioPlayToolStripButton
        '
        Me.AudioPlayToolStripButton.AutoSize = False
        Me.AudioPlayToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AudioPlayToolStripButton.Image = My.Resources.Resources.tool_play_audio
        Me.AudioPlayToolStripButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AudioPlayToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.AudioPlayToolStripButton.Name = "AudioPlayToolStripButton"
        Me.AudioPlayToolStripButton.Size = New System.Drawing.Size(60, 60)
        Me.AudioPlayToolStripButton.Text = "音声試聴"
        Me.AudioPlayToolStripButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.AudioPlayToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.AudioPlayToolStripButton.ToolTipText = "音声試聴"
        '
        'AudioStopToolStripButton
        '
        Me.AudioStopToolStripButton.AutoSize = False
        Me.AudioStopToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AudioStopToolStripButton.Image = My.Resources.Resources.tool_stop
        Me.AudioStopToolStripButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AudioStopToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.AudioStopToolStripButton.Name = "AudioStopToolStripButton"
        Me.AudioStopToolStripButton.Size = New System.Drawing.Size(60, 60)
        Me.AudioStopToolStripButton.Text = "音声停止"
        Me.AudioStopToolStripButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.AudioStopToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.AudioStopToolStripButton.ToolTipText = "音声停止"
        Me.AudioStopToolStripButton.Visible = False
        '
        'RenewToolStripButton
        '
        Me.RenewToolStripButton.AutoSize = False
        Me.RenewToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RenewToolStripButton.Image = My.Resources.Resources.tool_recreate
        Me.RenewToolStripButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RenewToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RenewToolStripButton.Name = "RenewToolStripButton"
        Me.RenewToolStripButton.Size = New System.Drawing.Size(60, 60)
        Me.RenewToolStripButton.Text = "再作成"
        Me.RenewToolStripButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RenewToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.AutoSize = False
        Me.PrintToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PrintToolStripButton.Image = My.Resources.Resources.tool_print
        Me.PrintToolStripButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(60, 60)
        Me.PrintToolStripButton.Text = "印刷"
        Me.PrintToolStripButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrintToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'ZoomToolStripDropDownButton
        '
        Me.ZoomToolStripDropDownButton.AutoSize = False
        Me.ZoomToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Zoom50ToolStripMenuItem, Me.Zoom75ToolStripMenuItem, Me.Zoom100ToolStripMenuItem, Me.Zoom125ToolStripMenuItem, Me.Zoom150ToolStripMenuItem, Me.Zoom200ToolStripMenuItem})
        Me.ZoomToolStripDropDownButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ZoomToolStripDropDownButton.Image = My.Resources.Resources.tool_preview
        Me.ZoomToolStripDropDownButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ZoomToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZoomToolStripDropDownButton.Name = "ZoomToolStripDropDownButton"
        Me.ZoomToolStripDropDownButton.Size = New System.Drawing.Size(70, 60)
        Me.ZoomToolStripDropDownButton.Text = "拡大/縮小"
        Me.ZoomToolStripDropDownButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ZoomToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'Zoom50ToolStripMenuItem
        '
        Me.Zoom50ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Zoom50ToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom50ToolStripMenuItem.Name = "Zoom50ToolStripMenuItem"
        Me.Zoom50ToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.Zoom50ToolStripMenuItem.Text = "50%"
        Me.Zoom50ToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Zoom75ToolStripMenuItem
        '
        Me.Zoom75ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Zoom75ToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom75ToolStripMenuItem.Name = "Zoom75ToolStripMenuItem"
        Me.Zoom75ToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.Zoom75ToolStripMenuItem.Text = "75%"
        Me.Zoom75ToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Zoom100ToolStripMenuItem
        '
        Me.Zoom100ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Zoom100ToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom100ToolStripMenuItem.Name = "Zoom100ToolStripMenuItem"
        Me.Zoom100ToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.Zoom100ToolStripMenuItem.Text = "100%"
        Me.Zoom100ToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Zoom125ToolStripMenuItem
        '
        Me.Zoom125ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Zoom125ToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom125ToolStripMenuItem.Name = "Zoom125ToolStripMenuItem"
        Me.Zoom125ToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.Zoom125ToolStripMenuItem.Text = "125%"
        Me.Zoom125ToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Zoom150ToolStripMenuItem
        '
        Me.Zoom150ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Zoom150ToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom150ToolStripMenuItem.Name = "Zoom150ToolStripMenuItem"
        Me.Zoom150ToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.Zoom150ToolStripMenuItem.Text = "150%"
        Me.Zoom150ToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Zoom200ToolStripMenuItem
        '
        Me.Zoom200ToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Zoom200ToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom200ToolStripMenuItem.Name = "Zoom200ToolStripMenuItem"
        Me.Zoom200ToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.Zoom200ToolStripMenuItem.Text = "200%"
        Me.Zoom200ToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OutputToolStripButton
        '
        Me.OutputToolStripButton.AutoSize = False
        Me.OutputToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OutputToolStripButton.Image = My.Resources.Resources.tool_wp
        Me.OutputToolStripButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OutputToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OutputToolStripButton.Name = "OutputToolStripButton"
        Me.OutputToolStripButton.Size = New System.Drawing.Size(60, 60)
        Me.OutputToolStripButton.Text = "出力"
        Me.OutputToolStripButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OutputToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 63)
        '
        'PageSettingToolStripButton
        '
        Me.PageSettingToolStripButton.AutoSize = False
        Me.PageSettingToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PageSettingToolStripButton.Image = My.Resources.Resources.tool_layout
        Me.PageSettingToolStripButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PageSettingToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PageSettingToolStripButton.Name = "PageSettingToolStripButton"
        Me.PageSettingToolStripButton.Size = New System.Drawing.Size(60, 60)
        Me.PageSettingToolStripButton.Text = "書式設定"
        Me.PageSettingToolStripButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PageSettingToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'CommonSettingStripButton
        '
        Me.CommonSettingStripButton.AutoSize = False
        Me.CommonSettingStripButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommonSettingStripButton.Image = My.Resources.Resources.tool_settings
        Me.CommonSettingStripButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CommonSettingStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CommonSettingStripButton.Name = "CommonSettingStripButton"
        Me.CommonSettingStripButton.Size = New System.Drawing.Size(60, 60)
        Me.CommonSettingStripButton.Text = "各種設定"
        Me.CommonSettingStripButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CommonSettingStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 63)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.AutoSize = False
        Me.HelpToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(60, 60)
        Me.HelpToolStripButton.Text = "ヘルプ"
        Me.HelpToolStripButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.HelpToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'GoBackToolStripButton
        '
        Me.GoBackToolStripButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.GoBackToolStripButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GoBackToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GoBackToolStripButton.Image = My.Resources.Resources.btn_back_on
        Me.GoBackToolStripButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GoBackToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GoBackToolStripButton.Name = "GoBackToolStripButton"
        Me.GoBackToolStripButton.Size = New System.Drawing.Size(100, 60)
        Me.GoBackToolStripButton.Text = "作成条件設定に戻る"
        '
        'frmMainMDI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1016, 722)
        Me.Controls.Add(Me.tsMenu)
        Me.Controls.Add(Me.MenuStrip)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frmMainMDI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ｚ会 テストエディター"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.tsMenu.ResumeLayout(False)
        Me.tsMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PageSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommonSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents AddBookToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VersionCheckToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OutputToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PageSettingToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CommonSettingStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OutputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GoBackToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ZoomToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Zoom50ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Zoom75ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Zoom100ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Zoom125ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Zoom150ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Zoom200ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Zoom50ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Zoom75ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Zoom100ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Zoom125ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Zoom150ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Zoom200ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GaijiInstallToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FenrorexLinkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AudioPlayToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AudioPlayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AudioStopToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AudioStopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
