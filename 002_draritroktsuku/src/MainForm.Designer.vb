<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ファイルFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.開くOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.名前を付けて保存AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.終了XToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.編集EToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.元に戻すUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.やり直しRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.イメージとしてコピーCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.画像IToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.右回転ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.左回転ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.傾き補正水平ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.傾き補正垂直ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.明るさコントラストToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.色あいToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.範囲RToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.オートトリミングToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.パスポートトリミングToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.中心線縦ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.中心線横ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.楕円ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ぼかしToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ツールTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.サイズ検索ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.オプションToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlSide = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbxPreview = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SizeSelector1 = New draritro.ktsuku.SizeSelector()
        Me.pnlCanvas = New System.Windows.Forms.Panel()
        Me.MainCanvas1 = New draritro.ktsuku.MainCanvas()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.pnlSide.SuspendLayout()
        CType(Me.pbxPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCanvas.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルFToolStripMenuItem, Me.編集EToolStripMenuItem, Me.画像IToolStripMenuItem, Me.範囲RToolStripMenuItem, Me.ツールTToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1000, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'ファイルFToolStripMenuItem
        '
        Me.ファイルFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.開くOToolStripMenuItem, Me.名前を付けて保存AToolStripMenuItem, Me.ToolStripSeparator1, Me.終了XToolStripMenuItem})
        Me.ファイルFToolStripMenuItem.Name = "ファイルFToolStripMenuItem"
        Me.ファイルFToolStripMenuItem.Text = "ファイル(&F)"
        '
        '開くOToolStripMenuItem
        '
        Me.開くOToolStripMenuItem.Name = "開くOToolStripMenuItem"
        Me.開くOToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.開くOToolStripMenuItem.Text = "開く(&O)..."
        '
        '名前を付けて保存AToolStripMenuItem
        '
        Me.名前を付けて保存AToolStripMenuItem.Enabled = False
        Me.名前を付けて保存AToolStripMenuItem.Name = "名前を付けて保存AToolStripMenuItem"
        Me.名前を付けて保存AToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.名前を付けて保存AToolStripMenuItem.Text = "名前を付けて保存(&A)..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        '終了XToolStripMenuItem
        '
        Me.終了XToolStripMenuItem.Name = "終了XToolStripMenuItem"
        Me.終了XToolStripMenuItem.Text = "終了(&X)"
        '
        '編集EToolStripMenuItem
        '
        Me.編集EToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.元に戻すUToolStripMenuItem, Me.やり直しRToolStripMenuItem, Me.ToolStripSeparator2, Me.イメージとしてコピーCToolStripMenuItem})
        Me.編集EToolStripMenuItem.Name = "編集EToolStripMenuItem"
        Me.編集EToolStripMenuItem.Text = "編集(&E)"
        '
        '元に戻すUToolStripMenuItem
        '
        Me.元に戻すUToolStripMenuItem.Enabled = False
        Me.元に戻すUToolStripMenuItem.Name = "元に戻すUToolStripMenuItem"
        Me.元に戻すUToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.元に戻すUToolStripMenuItem.Text = "元に戻す(&U)"
        '
        'やり直しRToolStripMenuItem
        '
        Me.やり直しRToolStripMenuItem.Enabled = False
        Me.やり直しRToolStripMenuItem.Name = "やり直しRToolStripMenuItem"
        Me.やり直しRToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.やり直しRToolStripMenuItem.Text = "やり直し(&R)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'イメージとしてコピーCToolStripMenuItem
        '
        Me.イメージとしてコピーCToolStripMenuItem.Enabled = False
        Me.イメージとしてコピーCToolStripMenuItem.Name = "イメージとしてコピーCToolStripMenuItem"
        Me.イメージとしてコピーCToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.イメージとしてコピーCToolStripMenuItem.Text = "イメージとしてコピー(&C)"
        '
        '画像IToolStripMenuItem
        '
        Me.画像IToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.右回転ToolStripMenuItem, Me.左回転ToolStripMenuItem, Me.ToolStripSeparator3, Me.傾き補正水平ToolStripMenuItem, Me.傾き補正垂直ToolStripMenuItem, Me.ToolStripSeparator4, Me.明るさコントラストToolStripMenuItem, Me.色あいToolStripMenuItem})
        Me.画像IToolStripMenuItem.Name = "画像IToolStripMenuItem"
        Me.画像IToolStripMenuItem.Text = "画像(&I)"
        '
        '右回転ToolStripMenuItem
        '
        Me.右回転ToolStripMenuItem.Enabled = False
        Me.右回転ToolStripMenuItem.Name = "右回転ToolStripMenuItem"
        Me.右回転ToolStripMenuItem.Text = "右回転"
        '
        '左回転ToolStripMenuItem
        '
        Me.左回転ToolStripMenuItem.Enabled = False
        Me.左回転ToolStripMenuItem.Name = "左回転ToolStripMenuItem"
        Me.左回転ToolStripMenuItem.Text = "左回転"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        '傾き補正水平ToolStripMenuItem
        '
        Me.傾き補正水平ToolStripMenuItem.Enabled = False
        Me.傾き補正水平ToolStripMenuItem.Name = "傾き補正水平ToolStripMenuItem"
        Me.傾き補正水平ToolStripMenuItem.Text = "傾き補正(水平)"
        '
        '傾き補正垂直ToolStripMenuItem
        '
        Me.傾き補正垂直ToolStripMenuItem.Enabled = False
        Me.傾き補正垂直ToolStripMenuItem.Name = "傾き補正垂直ToolStripMenuItem"
        Me.傾き補正垂直ToolStripMenuItem.Text = "傾き補正(垂直)"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        '明るさコントラストToolStripMenuItem
        '
        Me.明るさコントラストToolStripMenuItem.Enabled = False
        Me.明るさコントラストToolStripMenuItem.Name = "明るさコントラストToolStripMenuItem"
        Me.明るさコントラストToolStripMenuItem.Text = "明るさ・コントラスト..."
        '
        '色あいToolStripMenuItem
        '
        Me.色あいToolStripMenuItem.Enabled = False
        Me.色あいToolStripMenuItem.Name = "色あいToolStripMenuItem"
        Me.色あいToolStripMenuItem.Text = "色あい..."
        '
        '範囲RToolStripMenuItem
        '
        Me.範囲RToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.オートトリミングToolStripMenuItem, Me.パスポートトリミングToolStripMenuItem, Me.ToolStripSeparator5, Me.中心線縦ToolStripMenuItem, Me.中心線横ToolStripMenuItem, Me.ToolStripSeparator6, Me.楕円ToolStripMenuItem, Me.ぼかしToolStripMenuItem})
        Me.範囲RToolStripMenuItem.Name = "範囲RToolStripMenuItem"
        Me.範囲RToolStripMenuItem.Text = "範囲(&R)"
        '
        'オートトリミングToolStripMenuItem
        '
        Me.オートトリミングToolStripMenuItem.Enabled = False
        Me.オートトリミングToolStripMenuItem.Name = "オートトリミングToolStripMenuItem"
        Me.オートトリミングToolStripMenuItem.Text = "オートトリミング"
        '
        'パスポートトリミングToolStripMenuItem
        '
        Me.パスポートトリミングToolStripMenuItem.Enabled = False
        Me.パスポートトリミングToolStripMenuItem.Name = "パスポートトリミングToolStripMenuItem"
        Me.パスポートトリミングToolStripMenuItem.Text = "パスポートトリミング"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        '中心線縦ToolStripMenuItem
        '
        Me.中心線縦ToolStripMenuItem.CheckOnClick = True
        Me.中心線縦ToolStripMenuItem.Name = "中心線縦ToolStripMenuItem"
        Me.中心線縦ToolStripMenuItem.Text = "中心線(縦)"
        '
        '中心線横ToolStripMenuItem
        '
        Me.中心線横ToolStripMenuItem.CheckOnClick = True
        Me.中心線横ToolStripMenuItem.Name = "中心線横ToolStripMenuItem"
        Me.中心線横ToolStripMenuItem.Text = "中心線(横)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        '楕円ToolStripMenuItem
        '
        Me.楕円ToolStripMenuItem.CheckOnClick = True
        Me.楕円ToolStripMenuItem.Name = "楕円ToolStripMenuItem"
        Me.楕円ToolStripMenuItem.Text = "楕円"
        '
        'ぼかしToolStripMenuItem
        '
        Me.ぼかしToolStripMenuItem.CheckOnClick = True
        Me.ぼかしToolStripMenuItem.Name = "ぼかしToolStripMenuItem"
        Me.ぼかしToolStripMenuItem.Text = "ぼかし"
        '
        'ツールTToolStripMenuItem
        '
        Me.ツールTToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.サイズ検索ToolStripMenuItem, Me.オプションToolStripMenuItem})
        Me.ツールTToolStripMenuItem.Name = "ツールTToolStripMenuItem"
        Me.ツールTToolStripMenuItem.Text = "ツール(&T)"
        '
        'サイズ検索ToolStripMenuItem
        '
        Me.サイズ検索ToolStripMenuItem.Name = "サイズ検索ToolStripMenuItem"
        Me.サイズ検索ToolStripMenuItem.Text = "サイズ検索..."
        '
        'オプションToolStripMenuItem
        '
        Me.オプションToolStripMenuItem.Name = "オプションToolStripMenuItem"
        Me.オプションToolStripMenuItem.Text = "オプション..."
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 678)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1000, 22)
        Me.StatusStrip1.TabIndex = 3
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.Text = "「ファイル」メニューの「開く」で画像を開いてください。"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSide
        '
        Me.pnlSide.Controls.Add(Me.Label1)
        Me.pnlSide.Controls.Add(Me.pbxPreview)
        Me.pnlSide.Controls.Add(Me.Label2)
        Me.pnlSide.Controls.Add(Me.SizeSelector1)
        Me.pnlSide.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlSide.Location = New System.Drawing.Point(560, 24)
        Me.pnlSide.Name = "pnlSide"
        Me.pnlSide.Size = New System.Drawing.Size(440, 654)
        Me.pnlSide.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "プレビュー"
        '
        'pbxPreview
        '
        Me.pbxPreview.BackColor = System.Drawing.Color.White
        Me.pbxPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxPreview.Location = New System.Drawing.Point(8, 26)
        Me.pbxPreview.Name = "pbxPreview"
        Me.pbxPreview.Size = New System.Drawing.Size(423, 330)
        Me.pbxPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxPreview.TabIndex = 1
        Me.pbxPreview.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 366)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "サイズ"
        '
        'SizeSelector1
        '
        Me.SizeSelector1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SizeSelector1.Location = New System.Drawing.Point(8, 386)
        Me.SizeSelector1.Name = "SizeSelector1"
        Me.SizeSelector1.Size = New System.Drawing.Size(423, 260)
        Me.SizeSelector1.TabIndex = 3
        '
        'pnlCanvas
        '
        Me.pnlCanvas.AutoScroll = True
        Me.pnlCanvas.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlCanvas.Controls.Add(Me.MainCanvas1)
        Me.pnlCanvas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCanvas.Location = New System.Drawing.Point(0, 24)
        Me.pnlCanvas.Name = "pnlCanvas"
        Me.pnlCanvas.Size = New System.Drawing.Size(560, 654)
        Me.pnlCanvas.TabIndex = 1
        '
        'MainCanvas1
        '
        Me.MainCanvas1.Location = New System.Drawing.Point(0, 0)
        Me.MainCanvas1.Name = "MainCanvas1"
        Me.MainCanvas1.TabIndex = 0
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "画像ファイル (*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
        Me.OpenFileDialog1.Title = "画像を開く"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.pnlCanvas)
        Me.Controls.Add(Me.pnlSide)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.pnlSide.ResumeLayout(False)
        Me.pnlSide.PerformLayout()
        CType(Me.pbxPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCanvas.ResumeLayout(False)
        Me.pnlCanvas.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 開くOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 名前を付けて保存AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 終了XToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集EToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 元に戻すUToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents やり直しRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents イメージとしてコピーCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 画像IToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 右回転ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 左回転ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 傾き補正水平ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 傾き補正垂直ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 明るさコントラストToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 色あいToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 範囲RToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents オートトリミングToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents パスポートトリミングToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 中心線縦ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 中心線横ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 楕円ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ぼかしToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ツールTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents サイズ検索ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents オプションToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pnlSide As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbxPreview As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SizeSelector1 As draritro.ktsuku.SizeSelector
    Friend WithEvents pnlCanvas As System.Windows.Forms.Panel
    Friend WithEvents MainCanvas1 As draritro.ktsuku.MainCanvas
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
