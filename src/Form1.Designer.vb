Partial Class Form1
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Windows フォーム デザイナに必要です。
    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button

    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(192, Byte), CType(192, Byte))
        Me.Panel1.Location = New System.Drawing.Point(8, 32)
        Me.Panel1.Size = New System.Drawing.Size(217, 32)
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Location = New System.Drawing.Point(8, 64)
        Me.Panel2.Size = New System.Drawing.Size(217, 136)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(152, 8)
        Me.Button1.Size = New System.Drawing.Size(32, 20)
        Me.Button1.Text = "<<"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(192, 8)
        Me.Button2.Size = New System.Drawing.Size(32, 20)
        Me.Button2.Text = ">>"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(8, 200)
        Me.Label2.Size = New System.Drawing.Size(232, 16)
        '
        'Button3
        '
        Me.Button3.Enabled = False
        Me.Button3.Location = New System.Drawing.Point(8, 272)
        Me.Button3.Size = New System.Drawing.Size(40, 24)
        Me.Button3.Text = "予定"
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(80, 296)
        Me.PictureBox2.Size = New System.Drawing.Size(32, 8)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(136, 288)
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label3.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(152, 216)
        Me.PictureBox1.Size = New System.Drawing.Size(70, 70)
        Me.PictureBox1.Visible = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(56, 272)
        Me.Button4.Size = New System.Drawing.Size(40, 24)
        Me.Button4.Text = "削除"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(104, 272)
        Me.Button5.Size = New System.Drawing.Size(40, 24)
        Me.Button5.Text = "現在"
        '
        'Form1
        '
        Me.ClientSize = New System.Drawing.Size(242, 312)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Text = "カレンダー予定登録画面"

    End Sub

End Class
