Option Strict On
Option Explicit On 

Partial Class deleteForm
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    'は Dispose を上書きしてフォーム傷について、コンポーネント一覧をクリーンナップします.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    '注釈 : 以下のプロシージャは Windows Form デザイナーで必要です.
    'Windows Form デザイナーを使用して変更することができます.
    'コード エディタを使って変更しないでください.
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(16, 48)
        Me.ListBox1.Size = New System.Drawing.Size(120, 146)
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(16, 200)
        Me.Button1.Text = "削除実行"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(96, 200)
        Me.Button2.Size = New System.Drawing.Size(40, 20)
        Me.Button2.Text = "戻る"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(152, 80)
        Me.PictureBox1.Size = New System.Drawing.Size(70, 70)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(144, 160)
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular)
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(16, 16)
        Me.Label2.Size = New System.Drawing.Size(144, 32)
        Me.Label2.Text = "予定が記録された順番に日付が表示されています。"
        '
        'deleteForm
        '
        Me.ClientSize = New System.Drawing.Size(240, 232)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ListBox1)
        Me.Text = "予定削除画面"

    End Sub

#End Region

End Class
