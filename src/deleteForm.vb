' Lists the calendar entries stored in an XML file, shows the picture and title of the selected
' entry, and deletes that entry from the file once the user confirms. The Load handler reads the
' file in a single pass. It fills imageArray and titleArray and adds one year-month-day row to
' ListBox1 for each 日 element. The selected row index, delNo, then picks from both lists and from
' the root's child nodes. This assumes each entry is one root child, in file order. After saving,
' a fresh Form1 is shown.
Option Strict On
Option Explicit On 


Imports System.Xml

Public Class deleteForm

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    'xmlファイルの読み込みに使うxmlテキストリーダーオブジェクト
    Dim xReader As XmlTextReader

    '選択された予定の順番
    Dim delNo As Integer    

    'xmlファイルから読み込んだ画像をいれるarrayList
    Dim imageArray As ArrayList

    'xmlファイルから読み込んだ予定のタイトルが入るarrayList
    Dim titleArray As ArrayList

    '日付データを入れるString変数
    Dim nenStr, tukiStr, hiStr As String

    '----------------------------------------
    'デリートフォーム 読み込み
    '----------------------------------------
    Private Sub deleteForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'デリートフォームをウィンドゥ最大値に
        Me.WindowState = FormWindowState.Maximized

        'xmlファイルに接続
        xReader = New XmlTextReader("\Program Files\Qualalin_calendar\data\calendarInfo.xml")
        ' Setting the resolver to Nothing stops the reader from fetching external resources such
        ' as DTDs while parsing.
        xReader.XmlResolver = Nothing

        imageArray = New ArrayList
        titleArray = New ArrayList

        'デリートボタンの色設定
        Button1.BackColor = Color.LightSeaGreen
        Button1.ForeColor = Color.Crimson

        'xmlデータを読み込む
        While xReader.Read

            '画像名(xmlファイル参照)を読み込み展開
            If xReader.IsStartElement("画像名") = True Then
                ' ReadElementString moves the reader past the element, so the checks below see the
                ' next node within the same loop pass.
                imageArray.Add(xReader.ReadElementString)
            End If

            '年(xmlファイル参照)を読み込み展開
            If xReader.IsStartElement("年") = True Then
                ' Year and month are held until a 日 element arrives, so each row uses the most
                ' recently read year and month.
                nenStr = xReader.ReadElementString
            End If

            '月(xmlファイル参照)を読み込み展開
            If xReader.IsStartElement("月") = True Then
                tukiStr = xReader.ReadElementString
            End If

            '日(xmlファイル参照)を読み込み,リストボックスに表示
            If xReader.IsStartElement("日") = True Then
                hiStr = xReader.ReadElementString
                ' One list row per 日 element, so list indexes line up with imageArray and
                ' titleArray only if every entry has each element once.
                ListBox1.Items.Add(nenStr & "-" & tukiStr & "-" & hiStr)
            End If

            'タイトル(xmlファイル参照)を読み込みArrayListに入れる
            If xReader.IsStartElement("タイトル") = True Then
                ' For example, selecting the third row gives delNo 2, which picks the third image
                ' name and the third title.
                titleArray.Add(xReader.ReadElementString)
            End If

        End While

        'xmlファイルから切断
        xReader.Close()

    End Sub

    '--------------------------------------------
    'リストボックス値が変わった時,イベント記述場所
    '--------------------------------------------
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

        'デリートボタンアクティブに
        Button1.Enabled = True

        '選択された予定の順番を取得
        delNo = ListBox1.SelectedIndex


        '画像名と一緒に表示される画像を読み込む
        Dim img As Image
        ' The file name comes from the entry at the same index; a missing file makes OpenRead
        ' throw.
        img = New Bitmap(System.IO.File.OpenRead("\Program Files\Qualalin_calendar\calendar_image\image70\" & CStr(imageArray(delNo))))

        'ピクチャーボックスにその画像を表示
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = img

        'その画像と一緒にラベルに予定のタイトルを表示
        Label1.Text = CStr(titleArray(delNo))


    End Sub

    '------削除実行ボタン処理------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        'xmlファイルを読み込む
        Dim xDc As New XmlDocument
        xDc.XmlResolver = Nothing
        xDc.Load("\Program Files\Qualalin_calendar\data\calendarInfo.xml")

        'msgBoxでOK,キャンセルで応答を判別
        Dim ans As Integer
        ' MsgBox returns a MsgBoxResult, so only OK leads to the deletion branch.
        ans = MsgBox(ListBox1.Text & "の予定を削除しますか？", vbOKCancel)

        Select Case ans

            'OKなら予定を読み込み,表示して読み込まれたxmlファイルの参照ノードから該当する予定を削除．
            Case MsgBoxResult.Ok
                nenTukiCheck = 2525

                ' The calendar opens on the year and month of the selected row (year-month-day);
                ' CInt throws on non-numeric text.
                Dim ymd As String() = ListBox1.Text.Split("-"c)
                nen = CInt(ymd(0))
                tuki = CInt(ymd(1))

                ' The removal counts every child node of the root element, so delNo 2 removes the
                ' third child.
                Dim node As XmlNode = xDc.DocumentElement

                '参照されるノードの下にある選択された予定の順番と一致するノードを削除
                node.RemoveChild(node.ChildNodes.Item(delNo))
                ' Saving overwrites the same file that the Load handler read.
                xDc.Save("\Program Files\Qualalin_calendar\data\calendarInfo.xml")

                'フォーム１を表示する
                Dim form As New Form1
                ' Form1 is created anew and this form stays open.
                form.Show()

            'キャンセルなら現状のまま
            Case Else
                xDc = Nothing

        End Select

    End Sub

    '--------------フォーム戻るボタン-----------
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        'フォーム１を表示する
        Dim form1 As New Form1
        ' Leaves the file unchanged and opens a new Form1.
        form1.Show()

    End Sub

End Class
