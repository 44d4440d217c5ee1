<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtAddUrl = New System.Windows.Forms.TextBox
        Me.btnAddUrl = New System.Windows.Forms.Button
        Me.btnCaptureSave = New System.Windows.Forms.Button
        Me.btnCaptureTimer = New System.Windows.Forms.Button
        Me.btnDelUrl = New System.Windows.Forms.Button
        Me.tmrWebCapture = New System.Windows.Forms.Timer(Me.components)
        Me.stsBar = New System.Windows.Forms.StatusStrip
        Me.stsLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.stsLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.stsProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.stsHelp = New System.Windows.Forms.ToolStripSplitButton
        Me.stsRalroLin = New System.Windows.Forms.ToolStripMenuItem
        Me.stsVersion = New System.Windows.Forms.ToolStripMenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtWebCapture_Interval = New System.Windows.Forms.TextBox
        Me.txtWebCapture_Folder = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnWebCapture_Folder = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.dlgSaveFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.dgvList = New NonWebCapture.clsDataGridView
        Me.clmNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmUrl = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.stsBar.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "追加URL"
        '
        'txtAddUrl
        '
        Me.txtAddUrl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddUrl.Location = New System.Drawing.Point(60, 12)
        Me.txtAddUrl.Name = "txtAddUrl"
        Me.txtAddUrl.Size = New System.Drawing.Size(449, 19)
        Me.txtAddUrl.TabIndex = 0
        '
        'btnAddUrl
        '
        Me.btnAddUrl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddUrl.Location = New System.Drawing.Point(512, 11)
        Me.btnAddUrl.Name = "btnAddUrl"
        Me.btnAddUrl.Size = New System.Drawing.Size(80, 21)
        Me.btnAddUrl.TabIndex = 1
        Me.btnAddUrl.Text = "URL追加"
        Me.btnAddUrl.UseVisualStyleBackColor = True
        '
        'btnCaptureSave
        '
        Me.btnCaptureSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCaptureSave.Location = New System.Drawing.Point(12, 231)
        Me.btnCaptureSave.Name = "btnCaptureSave"
        Me.btnCaptureSave.Size = New System.Drawing.Size(329, 21)
        Me.btnCaptureSave.TabIndex = 4
        Me.btnCaptureSave.Text = "WEBキャプチャ保存(1回)"
        Me.btnCaptureSave.UseVisualStyleBackColor = True
        '
        'btnCaptureTimer
        '
        Me.btnCaptureTimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCaptureTimer.Location = New System.Drawing.Point(344, 231)
        Me.btnCaptureTimer.Name = "btnCaptureTimer"
        Me.btnCaptureTimer.Size = New System.Drawing.Size(329, 21)
        Me.btnCaptureTimer.TabIndex = 5
        Me.btnCaptureTimer.Text = "連続WEBキャプチャ保存(開始)"
        Me.btnCaptureTimer.UseVisualStyleBackColor = True
        '
        'btnDelUrl
        '
        Me.btnDelUrl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelUrl.Location = New System.Drawing.Point(593, 11)
        Me.btnDelUrl.Name = "btnDelUrl"
        Me.btnDelUrl.Size = New System.Drawing.Size(80, 21)
        Me.btnDelUrl.TabIndex = 2
        Me.btnDelUrl.Text = "選択URL削除"
        Me.btnDelUrl.UseVisualStyleBackColor = True
        '
        'stsBar
        '
        Me.stsBar.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.stsBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stsLabel1, Me.stsLabel2, Me.stsProgress, Me.stsHelp})
        Me.stsBar.Location = New System.Drawing.Point(0, 261)
        Me.stsBar.Name = "stsBar"
        Me.stsBar.Size = New System.Drawing.Size(684, 22)
        Me.stsBar.TabIndex = 14
        Me.stsBar.Text = "StatusStrip1"
        '
        'stsLabel1
        '
        Me.stsLabel1.AutoSize = False
        Me.stsLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.stsLabel1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.stsLabel1.Name = "stsLabel1"
        Me.stsLabel1.Size = New System.Drawing.Size(300, 17)
        Me.stsLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'stsLabel2
        '
        Me.stsLabel2.AutoSize = False
        Me.stsLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.stsLabel2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.stsLabel2.Name = "stsLabel2"
        Me.stsLabel2.Size = New System.Drawing.Size(100, 17)
        '
        'stsProgress
        '
        Me.stsProgress.AutoSize = False
        Me.stsProgress.Name = "stsProgress"
        Me.stsProgress.Size = New System.Drawing.Size(50, 16)
        '
        'stsHelp
        '
        Me.stsHelp.AutoSize = False
        Me.stsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.stsHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stsRalroLin, Me.stsVersion})
        Me.stsHelp.Image = CType(resources.GetObject("stsHelp.Image"), System.Drawing.Image)
        Me.stsHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.stsHelp.Name = "stsHelp"
        Me.stsHelp.Size = New System.Drawing.Size(70, 20)
        Me.stsHelp.Text = "HELP"
        Me.stsHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'stsRalroLin
        '
        Me.stsRalroLin.Name = "stsRalroLin"
        Me.stsRalroLin.Size = New System.Drawing.Size(172, 22)
        Me.stsRalroLin.Text = "RalroLin Webページ"
        '
        'stsVersion
        '
        Me.stsVersion.Name = "stsVersion"
        Me.stsVersion.Size = New System.Drawing.Size(172, 22)
        Me.stsVersion.Text = "バージョン情報"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 12)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "WEBキャプチャ間隔(秒)"
        '
        'txtWebCapture_Interval
        '
        Me.txtWebCapture_Interval.Location = New System.Drawing.Point(159, 26)
        Me.txtWebCapture_Interval.Name = "txtWebCapture_Interval"
        Me.txtWebCapture_Interval.Size = New System.Drawing.Size(87, 19)
        Me.txtWebCapture_Interval.TabIndex = 2
        '
        'txtWebCapture_Folder
        '
        Me.txtWebCapture_Folder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWebCapture_Folder.Location = New System.Drawing.Point(159, 3)
        Me.txtWebCapture_Folder.Name = "txtWebCapture_Folder"
        Me.txtWebCapture_Folder.Size = New System.Drawing.Size(457, 19)
        Me.txtWebCapture_Folder.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(155, 12)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "WEBキャプチャ保存フォルダ"
        '
        'btnWebCapture_Folder
        '
        Me.btnWebCapture_Folder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnWebCapture_Folder.Location = New System.Drawing.Point(618, 2)
        Me.btnWebCapture_Folder.Name = "btnWebCapture_Folder"
        Me.btnWebCapture_Folder.Size = New System.Drawing.Size(38, 21)
        Me.btnWebCapture_Folder.TabIndex = 1
        Me.btnWebCapture_Folder.Text = "..."
        Me.btnWebCapture_Folder.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtWebCapture_Folder)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.btnWebCapture_Folder)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtWebCapture_Interval)
        Me.Panel1.Location = New System.Drawing.Point(12, 174)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(661, 51)
        Me.Panel1.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(252, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(203, 12)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "(連続WEBキャプチャ保存時の秒間隔)"
        '
        'dgvList
        '
        Me.dgvList.AllowUserToAddRows = False
        Me.dgvList.AllowUserToDeleteRows = False
        Me.dgvList.AllowUserToResizeRows = False
        Me.dgvList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmNo, Me.clmUrl})
        Me.dgvList.Location = New System.Drawing.Point(12, 37)
        Me.dgvList.Name = "dgvList"
        Me.dgvList.ReadOnly = True
        Me.dgvList.RowHeadersVisible = False
        Me.dgvList.RowTemplate.Height = 21
        Me.dgvList.Size = New System.Drawing.Size(661, 131)
        Me.dgvList.TabIndex = 7
        Me.dgvList.TabStop = False
        '
        'clmNo
        '
        Me.clmNo.HeaderText = "No."
        Me.clmNo.Name = "clmNo"
        Me.clmNo.ReadOnly = True
        Me.clmNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmNo.Width = 40
        '
        'clmUrl
        '
        Me.clmUrl.HeaderText = "URL"
        Me.clmUrl.Name = "clmUrl"
        Me.clmUrl.ReadOnly = True
        Me.clmUrl.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmUrl.Width = 600
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 283)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.stsBar)
        Me.Controls.Add(Me.btnCaptureSave)
        Me.Controls.Add(Me.btnCaptureTimer)
        Me.Controls.Add(Me.btnDelUrl)
        Me.Controls.Add(Me.btnAddUrl)
        Me.Controls.Add(Me.txtAddUrl)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgvList)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.stsBar.ResumeLayout(False)
        Me.stsBar.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvList As NonWebCapture.clsDataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAddUrl As System.Windows.Forms.TextBox
    Friend WithEvents btnAddUrl As System.Windows.Forms.Button
    Friend WithEvents btnCaptureSave As System.Windows.Forms.Button
    Friend WithEvents btnCaptureTimer As System.Windows.Forms.Button
    Friend WithEvents btnDelUrl As System.Windows.Forms.Button
    Friend WithEvents tmrWebCapture As System.Windows.Forms.Timer
    Friend WithEvents stsBar As System.Windows.Forms.StatusStrip
    Friend WithEvents stsLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stsLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stsProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents stsHelp As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents stsRalroLin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtWebCapture_Interval As System.Windows.Forms.TextBox
    Friend WithEvents stsVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtWebCapture_Folder As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnWebCapture_Folder As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dlgSaveFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents clmNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUrl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
