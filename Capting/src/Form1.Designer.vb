<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Capbutton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.updbut = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.uploadcheck = New System.Windows.Forms.CheckBox()
        Me.localsave = New System.Windows.Forms.CheckBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.hanimode_open = New System.Windows.Forms.CheckBox()
        Me.browseropen = New System.Windows.Forms.CheckBox()
        Me.getcaptingkey = New System.Windows.Forms.Button()
        Me.captingkey_box = New System.Windows.Forms.TextBox()
        Me.folderselect_box = New System.Windows.Forms.TextBox()
        Me.folderselect = New System.Windows.Forms.Button()
        Me.clipcopyflg = New System.Windows.Forms.CheckBox()
        Me.set_hanicapkey_txtbox = New System.Windows.Forms.TextBox()
        Me.set_activecapkey_txtbox = New System.Windows.Forms.TextBox()
        Me.set_shorcatkey_txtbox = New System.Windows.Forms.TextBox()
        Me.set_hanicapkey = New System.Windows.Forms.Button()
        Me.set_activecapkey = New System.Windows.Forms.Button()
        Me.set_shorcatkey = New System.Windows.Forms.Button()
        Me.set_pass = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusTxt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Status2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.DirectoryEntry1 = New System.DirectoryServices.DirectoryEntry()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Capbutton
        '
        Me.Capbutton.Location = New System.Drawing.Point(1, 1)
        Me.Capbutton.Name = "Capbutton"
        Me.Capbutton.Size = New System.Drawing.Size(75, 24)
        Me.Capbutton.TabIndex = 0
        Me.Capbutton.Text = "撮影"
        Me.Capbutton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.Controls.Add(Me.updbut)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.uploadcheck)
        Me.Panel1.Controls.Add(Me.localsave)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.Capbutton)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(507, 25)
        Me.Panel1.TabIndex = 1
        '
        'updbut
        '
        Me.updbut.ForeColor = System.Drawing.Color.ForestGreen
        Me.updbut.Location = New System.Drawing.Point(205, 2)
        Me.updbut.Name = "updbut"
        Me.updbut.Size = New System.Drawing.Size(75, 22)
        Me.updbut.TabIndex = 6
        Me.updbut.Text = "アップデート"
        Me.updbut.UseVisualStyleBackColor = True
        Me.updbut.Visible = False
        '
        'Button3
        '
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(479, 1)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(25, 25)
        Me.Button3.TabIndex = 4
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(1, 28)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(200, 100)
        Me.Panel3.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(1, 28)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(609, 383)
        Me.Panel2.TabIndex = 3
        '
        'uploadcheck
        '
        Me.uploadcheck.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.uploadcheck.AutoSize = True
        Me.uploadcheck.Location = New System.Drawing.Point(380, 6)
        Me.uploadcheck.Name = "uploadcheck"
        Me.uploadcheck.Size = New System.Drawing.Size(77, 16)
        Me.uploadcheck.TabIndex = 3
        Me.uploadcheck.Text = "アップロード"
        Me.uploadcheck.UseVisualStyleBackColor = True
        '
        'localsave
        '
        Me.localsave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.localsave.AutoSize = True
        Me.localsave.Location = New System.Drawing.Point(287, 6)
        Me.localsave.Name = "localsave"
        Me.localsave.Size = New System.Drawing.Size(86, 16)
        Me.localsave.TabIndex = 2
        Me.localsave.Text = "ローカル保存"
        Me.localsave.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(82, 3)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(198, 19)
        Me.TextBox1.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel4.Controls.Add(Me.hanimode_open)
        Me.Panel4.Controls.Add(Me.browseropen)
        Me.Panel4.Controls.Add(Me.getcaptingkey)
        Me.Panel4.Controls.Add(Me.captingkey_box)
        Me.Panel4.Controls.Add(Me.folderselect_box)
        Me.Panel4.Controls.Add(Me.folderselect)
        Me.Panel4.Controls.Add(Me.clipcopyflg)
        Me.Panel4.Controls.Add(Me.set_hanicapkey_txtbox)
        Me.Panel4.Controls.Add(Me.set_activecapkey_txtbox)
        Me.Panel4.Controls.Add(Me.set_shorcatkey_txtbox)
        Me.Panel4.Controls.Add(Me.set_hanicapkey)
        Me.Panel4.Controls.Add(Me.set_activecapkey)
        Me.Panel4.Controls.Add(Me.set_shorcatkey)
        Me.Panel4.Controls.Add(Me.set_pass)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Location = New System.Drawing.Point(0, 24)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(507, 145)
        Me.Panel4.TabIndex = 3
        Me.Panel4.Visible = False
        '
        'hanimode_open
        '
        Me.hanimode_open.AutoSize = True
        Me.hanimode_open.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.hanimode_open.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.hanimode_open.ForeColor = System.Drawing.Color.Gray
        Me.hanimode_open.Location = New System.Drawing.Point(7, 92)
        Me.hanimode_open.Name = "hanimode_open"
        Me.hanimode_open.Size = New System.Drawing.Size(186, 21)
        Me.hanimode_open.TabIndex = 11
        Me.hanimode_open.Text = "範囲指定撮影モードで起動："
        Me.hanimode_open.UseVisualStyleBackColor = True
        '
        'browseropen
        '
        Me.browseropen.AutoSize = True
        Me.browseropen.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.browseropen.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.browseropen.ForeColor = System.Drawing.Color.Gray
        Me.browseropen.Location = New System.Drawing.Point(78, 65)
        Me.browseropen.Name = "browseropen"
        Me.browseropen.Size = New System.Drawing.Size(115, 21)
        Me.browseropen.TabIndex = 10
        Me.browseropen.Text = "ブラウザで開く："
        Me.browseropen.UseVisualStyleBackColor = True
        '
        'getcaptingkey
        '
        Me.getcaptingkey.Location = New System.Drawing.Point(454, 116)
        Me.getcaptingkey.Name = "getcaptingkey"
        Me.getcaptingkey.Size = New System.Drawing.Size(41, 20)
        Me.getcaptingkey.TabIndex = 9
        Me.getcaptingkey.Text = "取得"
        Me.getcaptingkey.UseVisualStyleBackColor = True
        '
        'captingkey_box
        '
        Me.captingkey_box.Location = New System.Drawing.Point(325, 118)
        Me.captingkey_box.Name = "captingkey_box"
        Me.captingkey_box.ReadOnly = True
        Me.captingkey_box.Size = New System.Drawing.Size(123, 19)
        Me.captingkey_box.TabIndex = 8
        '
        'folderselect_box
        '
        Me.folderselect_box.Location = New System.Drawing.Point(325, 93)
        Me.folderselect_box.Name = "folderselect_box"
        Me.folderselect_box.ReadOnly = True
        Me.folderselect_box.Size = New System.Drawing.Size(123, 19)
        Me.folderselect_box.TabIndex = 7
        '
        'folderselect
        '
        Me.folderselect.Location = New System.Drawing.Point(454, 91)
        Me.folderselect.Name = "folderselect"
        Me.folderselect.Size = New System.Drawing.Size(41, 20)
        Me.folderselect.TabIndex = 6
        Me.folderselect.Text = "変更"
        Me.folderselect.UseVisualStyleBackColor = True
        '
        'clipcopyflg
        '
        Me.clipcopyflg.AutoSize = True
        Me.clipcopyflg.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.clipcopyflg.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.clipcopyflg.ForeColor = System.Drawing.Color.Gray
        Me.clipcopyflg.Location = New System.Drawing.Point(68, 37)
        Me.clipcopyflg.Name = "clipcopyflg"
        Me.clipcopyflg.Size = New System.Drawing.Size(125, 21)
        Me.clipcopyflg.TabIndex = 5
        Me.clipcopyflg.Text = "URL自動コピー："
        Me.clipcopyflg.UseVisualStyleBackColor = True
        '
        'set_hanicapkey_txtbox
        '
        Me.set_hanicapkey_txtbox.Location = New System.Drawing.Point(325, 68)
        Me.set_hanicapkey_txtbox.Name = "set_hanicapkey_txtbox"
        Me.set_hanicapkey_txtbox.Size = New System.Drawing.Size(173, 19)
        Me.set_hanicapkey_txtbox.TabIndex = 4
        Me.set_hanicapkey_txtbox.Text = "キーを押してください"
        Me.set_hanicapkey_txtbox.Visible = False
        '
        'set_activecapkey_txtbox
        '
        Me.set_activecapkey_txtbox.Location = New System.Drawing.Point(325, 39)
        Me.set_activecapkey_txtbox.Name = "set_activecapkey_txtbox"
        Me.set_activecapkey_txtbox.Size = New System.Drawing.Size(173, 19)
        Me.set_activecapkey_txtbox.TabIndex = 4
        Me.set_activecapkey_txtbox.Text = "キーを押してください"
        Me.set_activecapkey_txtbox.Visible = False
        '
        'set_shorcatkey_txtbox
        '
        Me.set_shorcatkey_txtbox.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.set_shorcatkey_txtbox.Location = New System.Drawing.Point(325, 13)
        Me.set_shorcatkey_txtbox.Name = "set_shorcatkey_txtbox"
        Me.set_shorcatkey_txtbox.Size = New System.Drawing.Size(173, 19)
        Me.set_shorcatkey_txtbox.TabIndex = 4
        Me.set_shorcatkey_txtbox.Text = "キーを押してください"
        Me.set_shorcatkey_txtbox.Visible = False
        '
        'set_hanicapkey
        '
        Me.set_hanicapkey.Location = New System.Drawing.Point(325, 67)
        Me.set_hanicapkey.Name = "set_hanicapkey"
        Me.set_hanicapkey.Size = New System.Drawing.Size(75, 19)
        Me.set_hanicapkey.TabIndex = 3
        Me.set_hanicapkey.Text = "未設定"
        Me.set_hanicapkey.UseVisualStyleBackColor = True
        '
        'set_activecapkey
        '
        Me.set_activecapkey.Location = New System.Drawing.Point(325, 39)
        Me.set_activecapkey.Name = "set_activecapkey"
        Me.set_activecapkey.Size = New System.Drawing.Size(75, 19)
        Me.set_activecapkey.TabIndex = 3
        Me.set_activecapkey.Text = "未設定"
        Me.set_activecapkey.UseVisualStyleBackColor = True
        '
        'set_shorcatkey
        '
        Me.set_shorcatkey.Location = New System.Drawing.Point(325, 12)
        Me.set_shorcatkey.Name = "set_shorcatkey"
        Me.set_shorcatkey.Size = New System.Drawing.Size(75, 19)
        Me.set_shorcatkey.TabIndex = 3
        Me.set_shorcatkey.Text = "未設定"
        Me.set_shorcatkey.UseVisualStyleBackColor = True
        '
        'set_pass
        '
        Me.set_pass.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.set_pass.Location = New System.Drawing.Point(99, 12)
        Me.set_pass.Name = "set_pass"
        Me.set_pass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.set_pass.Size = New System.Drawing.Size(99, 19)
        Me.set_pass.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(209, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(121, 17)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "範囲指定撮影キー："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(209, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 17)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "アクティブ撮影キー："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(219, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "ショートカットキー："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(225, 118)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(105, 17)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Capting Key："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(227, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(103, 17)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "ローカル保存先："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(4, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "削除パスワード："
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusTxt, Me.Status2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 270)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(507, 23)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusTxt
        '
        Me.StatusTxt.Name = "StatusTxt"
        Me.StatusTxt.Size = New System.Drawing.Size(128, 18)
        Me.StatusTxt.Text = "アップデートを確認中"
        '
        'Status2
        '
        Me.Status2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Status2.Name = "Status2"
        Me.Status2.Size = New System.Drawing.Size(0, 18)
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 10
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(22, 175)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(216, 77)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(507, 293)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Capting 1.2.3"
        Me.TransparencyKey = System.Drawing.SystemColors.ControlDarkDark
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Capbutton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents localsave As System.Windows.Forms.CheckBox
    Friend WithEvents uploadcheck As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents set_pass As System.Windows.Forms.TextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusTxt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Status2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents set_hanicapkey As System.Windows.Forms.Button
    Friend WithEvents set_activecapkey As System.Windows.Forms.Button
    Friend WithEvents set_shorcatkey As System.Windows.Forms.Button
    Friend WithEvents set_shorcatkey_txtbox As System.Windows.Forms.TextBox
    Friend WithEvents set_activecapkey_txtbox As System.Windows.Forms.TextBox
    Friend WithEvents set_hanicapkey_txtbox As System.Windows.Forms.TextBox
    Friend WithEvents clipcopyflg As System.Windows.Forms.CheckBox
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents folderselect As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents folderselect_box As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents captingkey_box As System.Windows.Forms.TextBox
    Friend WithEvents getcaptingkey As System.Windows.Forms.Button
    Friend WithEvents hanimode_open As System.Windows.Forms.CheckBox
    Friend WithEvents browseropen As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents updbut As System.Windows.Forms.Button
    Friend WithEvents DirectoryEntry1 As System.DirectoryServices.DirectoryEntry


End Class
