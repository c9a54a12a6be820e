<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームは、コンポーネントの一覧をクリーンアップするために、 dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.s3 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.s2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.s1 = New System.Windows.Forms.TextBox
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.pro = New System.Windows.Forms.TextBox
        Me.ProNo = New System.Windows.Forms.NumericUpDown
        Me.AnsNo = New System.Windows.Forms.NumericUpDown
        Me.Insert = New System.Windows.Forms.Button
        Me.Delete = New System.Windows.Forms.Button
        Me.Addition = New System.Windows.Forms.Button
        Me.BnBack = New System.Windows.Forms.Button
        Me.BnNext = New System.Windows.Forms.Button
        Me.BnSave = New System.Windows.Forms.Button
        Me.Title = New System.Windows.Forms.TextBox
        CType(Me.ProNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnsNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 3
        Me.MenuItem8.Text = "2"
        Me.MenuItem8.Visible = False
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 2
        Me.MenuItem7.Text = "1"
        Me.MenuItem7.Visible = False
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.Text = "-"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 4
        Me.MenuItem9.Text = "3"
        Me.MenuItem9.Visible = False
        '
        's3
        '
        Me.s3.Location = New System.Drawing.Point(8, 284)
        Me.s3.Multiline = True
        Me.s3.Name = "s3"
        Me.s3.Size = New System.Drawing.Size(656, 64)
        Me.s3.TabIndex = 22
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 268)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "③"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 5
        Me.MenuItem10.Text = "4"
        Me.MenuItem10.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "問題"
        '
        's2
        '
        Me.s2.Location = New System.Drawing.Point(8, 200)
        Me.s2.Multiline = True
        Me.s2.Name = "s2"
        Me.s2.Size = New System.Drawing.Size(656, 64)
        Me.s2.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 184)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "②"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "①"
        '
        's1
        '
        Me.s1.Location = New System.Drawing.Point(8, 116)
        Me.s1.Multiline = True
        Me.s1.Name = "s1"
        Me.s1.Size = New System.Drawing.Size(656, 64)
        Me.s1.TabIndex = 20
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 6
        Me.MenuItem11.Text = "5"
        Me.MenuItem11.Visible = False
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 8
        Me.MenuItem5.Text = "ファイルを開く"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 12
        Me.MenuItem12.Text = "ファイル履歴を消去"
        Me.MenuItem12.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.Test_Star_Editor.My.Resources.Resources.state
        Me.PictureBox1.Location = New System.Drawing.Point(24, 355)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.TabIndex = 37
        Me.PictureBox1.TabStop = False
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 13
        Me.MenuItem13.Text = "-"
        Me.MenuItem13.Visible = False
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 14
        Me.MenuItem4.Text = "バージョン情報"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 0
        Me.MenuItem14.Text = "新規作成"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 1
        Me.MenuItem15.Text = "-"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 3
        Me.MenuItem16.Text = "上書き保存"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 6
        Me.MenuItem17.Text = "-"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 7
        Me.MenuItem18.Text = "解答をコピー"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 9
        Me.MenuItem2.Text = "Test Star Editorを終了"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 8
        Me.MenuItem19.Text = "解答を貼り付け"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 9
        Me.MenuItem20.Text = "問題と解答をクリア"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem14, Me.MenuItem15, Me.MenuItem3, Me.MenuItem16, Me.MenuItem6, Me.MenuItem17, Me.MenuItem5, Me.MenuItem7, Me.MenuItem8, Me.MenuItem9, Me.MenuItem10, Me.MenuItem11, Me.MenuItem12, Me.MenuItem13, Me.MenuItem4, Me.MenuItem2})
        Me.MenuItem1.Text = "ファイル"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 1
        Me.MenuItem21.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem18, Me.MenuItem19, Me.MenuItem20})
        Me.MenuItem21.Text = "編集"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem21})
        '
        'pro
        '
        Me.pro.Location = New System.Drawing.Point(80, 32)
        Me.pro.Multiline = True
        Me.pro.Name = "pro"
        Me.pro.Size = New System.Drawing.Size(584, 64)
        Me.pro.TabIndex = 19
        '
        'ProNo
        '
        Me.ProNo.Location = New System.Drawing.Point(248, 360)
        Me.ProNo.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ProNo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ProNo.Name = "ProNo"
        Me.ProNo.Size = New System.Drawing.Size(72, 19)
        Me.ProNo.TabIndex = 11
        Me.ProNo.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'AnsNo
        '
        Me.AnsNo.Location = New System.Drawing.Point(224, 392)
        Me.AnsNo.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.AnsNo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.AnsNo.Name = "AnsNo"
        Me.AnsNo.Size = New System.Drawing.Size(96, 19)
        Me.AnsNo.TabIndex = 23
        Me.AnsNo.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Insert
        '
        Me.Insert.Location = New System.Drawing.Point(192, 424)
        Me.Insert.Name = "Insert"
        Me.Insert.Size = New System.Drawing.Size(128, 23)
        Me.Insert.TabIndex = 48
        Me.Insert.Text = "挿入(&I)"
        '
        'Delete
        '
        Me.Delete.Location = New System.Drawing.Point(328, 424)
        Me.Delete.Name = "Delete"
        Me.Delete.Size = New System.Drawing.Size(128, 23)
        Me.Delete.TabIndex = 47
        Me.Delete.Text = "削除(&D)"
        '
        'Addition
        '
        Me.Addition.Location = New System.Drawing.Point(464, 424)
        Me.Addition.Name = "Addition"
        Me.Addition.Size = New System.Drawing.Size(128, 23)
        Me.Addition.TabIndex = 46
        Me.Addition.Text = "追加(&A)"
        '
        'BnBack
        '
        Me.BnBack.Location = New System.Drawing.Point(184, 360)
        Me.BnBack.Name = "BnBack"
        Me.BnBack.Size = New System.Drawing.Size(56, 23)
        Me.BnBack.TabIndex = 45
        Me.BnBack.Text = "< Back"
        '
        'BnNext
        '
        Me.BnNext.Location = New System.Drawing.Point(328, 360)
        Me.BnNext.Name = "BnNext"
        Me.BnNext.Size = New System.Drawing.Size(56, 23)
        Me.BnNext.TabIndex = 44
        Me.BnNext.Text = "Next >"
        '
        'BnSave
        '
        Me.BnSave.Location = New System.Drawing.Point(392, 392)
        Me.BnSave.Name = "BnSave"
        Me.BnSave.Size = New System.Drawing.Size(104, 23)
        Me.BnSave.TabIndex = 43
        Me.BnSave.Text = "保存ボタン"
        Me.BnSave.Visible = False
        '
        'Title
        '
        Me.Title.Location = New System.Drawing.Point(352, 8)
        Me.Title.Name = "Title"
        Me.Title.Size = New System.Drawing.Size(312, 19)
        Me.Title.TabIndex = 49
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(672, 457)
        Me.Controls.Add(Me.Title)
        Me.Controls.Add(Me.Insert)
        Me.Controls.Add(Me.Delete)
        Me.Controls.Add(Me.Addition)
        Me.Controls.Add(Me.BnBack)
        Me.Controls.Add(Me.BnNext)
        Me.Controls.Add(Me.BnSave)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.s3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.s2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.s1)
        Me.Controls.Add(Me.pro)
        Me.Controls.Add(Me.ProNo)
        Me.Controls.Add(Me.AnsNo)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.Text = "Test Star Editor"
        CType(Me.ProNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnsNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents s3 As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents s2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents s1 As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents pro As System.Windows.Forms.TextBox
    Friend WithEvents ProNo As System.Windows.Forms.NumericUpDown
    Friend WithEvents AnsNo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Addition As System.Windows.Forms.Button
    Friend WithEvents BnBack As System.Windows.Forms.Button
    Friend WithEvents BnNext As System.Windows.Forms.Button
    Friend WithEvents BnSave As System.Windows.Forms.Button
    Friend WithEvents Title As System.Windows.Forms.TextBox
    Friend WithEvents Delete As System.Windows.Forms.Button
    Friend WithEvents Insert As System.Windows.Forms.Button

End Class
