Imports System

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainMenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainMenu))
        Me.btnRun = New System.Windows.Forms.Button
        Me.btnRunInstaller = New System.Windows.Forms.Button
        Me.btnInstallGaiji = New System.Windows.Forms.Button
        Me.btnAddBooks = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnRun
        '
        Me.btnRun.BackColor = System.Drawing.Color.White
        Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRun.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRun.Location = New System.Drawing.Point(14, 13)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(274, 44)
        Me.btnRun.TabIndex = 0
        Me.btnRun.Text = "テストエディターを起動する【CD起動】"
        Me.btnRun.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRun.UseVisualStyleBackColor = False
        '
        'btnRunInstaller
        '
        Me.btnRunInstaller.BackColor = System.Drawing.Color.White
        Me.btnRunInstaller.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRunInstaller.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRunInstaller.Location = New System.Drawing.Point(14, 134)
        Me.btnRunInstaller.Name = "btnRunInstaller"
        Me.btnRunInstaller.Size = New System.Drawing.Size(274, 44)
        Me.btnRunInstaller.TabIndex = 2
        Me.btnRunInstaller.Text = "テストエディターをインストールする"
        Me.btnRunInstaller.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRunInstaller.UseVisualStyleBackColor = False
        '
        'btnInstallGaiji
        '
        Me.btnInstallGaiji.BackColor = System.Drawing.Color.White
        Me.btnInstallGaiji.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInstallGaiji.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnInstallGaiji.Location = New System.Drawing.Point(14, 195)
        Me.btnInstallGaiji.Name = "btnInstallGaiji"
        Me.btnInstallGaiji.Size = New System.Drawing.Size(274, 44)
        Me.btnInstallGaiji.TabIndex = 3
        Me.btnInstallGaiji.Text = "外字をインストールする"
        Me.btnInstallGaiji.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInstallGaiji.UseVisualStyleBackColor = False
        '
        'btnAddBooks
        '
        Me.btnAddBooks.BackColor = System.Drawing.Color.White
        Me.btnAddBooks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddBooks.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAddBooks.Location = New System.Drawing.Point(14, 74)
        Me.btnAddBooks.Name = "btnAddBooks"
        Me.btnAddBooks.Size = New System.Drawing.Size(274, 44)
        Me.btnAddBooks.TabIndex = 1
        Me.btnAddBooks.Text = "使用する書籍を追加する【CD起動】"
        Me.btnAddBooks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddBooks.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(199, 245)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(90, 23)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "終了(&E)"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'frmMainMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(301, 279)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnAddBooks)
        Me.Controls.Add(Me.btnInstallGaiji)
        Me.Controls.Add(Me.btnRunInstaller)
        Me.Controls.Add(Me.btnRun)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMainMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "サンプル塾 テストエディター - 起動メニュー"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents btnRunInstaller As System.Windows.Forms.Button
    Friend WithEvents btnInstallGaiji As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnAddBooks As System.Windows.Forms.Button

End Class
