''' <summary>
''' Shows a month calendar as a grid of buttons, marks today and any day that has a stored plan, and
''' on a click shows that plan's picture and title with the date written in the Japanese era
''' calendar. Form1_Load reads the plan list from calendarInfo.xml into five parallel lists, then
''' DateShow draws the grid and WarekiShow writes the date label. A day click runs selectMonthSave,
''' PlanShow and WarekiShow in that order. PlanShow leaves a flag in planCheck that WarekiShow reads
''' and then clears, together with nenTukiCheck. The month buttons and the today button change
''' myYear and myMonth and redraw the grid through DateShow.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Each DateShow pass reassigns this to the button it is building, so after drawing it only
    ''' holds the last current-month day. Clicks are told apart by the sender, not by this field.
    ''' </summary>
    Private myButton As Button                                  '押された日の数字を格納するボタン
    Private beforeMonthButton As Button                         'クリックした前月の日を格納するボタン
    Private nextMonthButton As Button                           'クリックした先月の日を格納するボタン
    ''' <summary>
    ''' Set to 2525 by PlanShow when the clicked date matches a stored plan. WarekiShow reads it to
    ''' pick the red "予定" text and then resets it to 0.
    ''' </summary>
    Dim planCheck As Integer
    ''' <summary>
    ''' Month that PlanShow puts into the clicked date string. It is kept equal to myMonth by the
    ''' click and month-change handlers.
    ''' </summary>
    Dim nowMonth As Integer
    Dim yearCheck As Integer                                    'うるう年の日数をチェックする備数字
    Dim weekRow As Integer = 0                                  '週
    ''' <summary>
    ''' After the day loop in DateShow this still holds the column of the month's last day, and the
    ''' trailing-day block reads it.
    ''' </summary>
    Dim dayColumn As Integer = 0                                '曜日
    ''' <summary>
    ''' 1 after a day click so that WarekiShow formats the selected date, and 0 after Button5 so
    ''' that the label shows no date.
    ''' </summary>
    Dim selectedDayCheck As Integer                             '選択した日の判定
    Dim readNen As Integer                                      '選択された年
    Dim readTuki As Integer                                     '選択された月
    Dim readHi As Integer                                       '選択された日
    Dim nenCheck As Integer
    Dim monthCheck As Integer
    Dim hiCheck As Integer
    Dim nowYearCheck As Integer                                 '現在の年判定
    Dim nowMonthCheck As Integer                                '現在の月判定
    Dim nowHiCheck As Integer                                   '現在の日判定
    Dim allNo As Integer                                        'カレンダー日数分のループ
    Dim d As DateTime                                           'DateTime型の変数dを作成(現在の日付を格納するため)
    Dim xReader As Xml.XmlTextReader                            'xmlファイル読み込み用オブジェクト
    '年月日保持用配列
    Dim imageArray, nenArray, tukiArray, hiArray, titleArray As ArrayList
    Dim selectednenTukiHi As String                             '選択された年と比較するための半角スラッシュを挟んだ年月日
    Dim clickDate, planDate As String                           'クリックされた日付判定用
    Dim myImage As System.Drawing.Image                         '表示するイメージ

    ''' <summary>
    ''' Entry point. Windows Forms needs the single-threaded apartment for its UI thread, hence
    ''' STAThread.
    ''' </summary>
    <STAThread()> Shared Sub Main()
        System.Windows.Forms.Application.Run(New Form1)
    End Sub

    Public Sub New()
        MyBase.New()

        '
        ' Windows フォーム デザイナ サポートに必要です。
        '
        InitializeComponent()

        '
        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        '
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '画面を最大化した状態で表示
        Me.WindowState = FormWindowState.Maximized

        'acArrayに設定した曜日を配列で格納
        Dim acArray As String() = {"日", "月", "火", "水", "木", "金", "土"}

        ' Each weekday label is 30 pixels wide and advanced by 31, the same step DateShow uses for
        ' day buttons, so the header lines up with the columns.
        Dim point As Integer = 0                                      '次に表示する日付のポイント情報を保持

        'dに現在の日付を格納
        d = Now

        '曜日表示部
        For i = 0 To 6

            'LabelオブジェクトAの生成
            Dim A As New Label

            '曜日表示番号任せ
            With A
                .Location = New Point(point, 10)                 'A.Locationに格納
                .Size = New Size(30, 20)
                .Text = acArray(i)                               '配列で設定した曜日を表示
                .Font = New Font("ＭＳ Ｐゴシック", 10, FontStyle.Bold)
                .TextAlign = ContentAlignment.TopCenter
            End With
            'カレンダーの幅を31ズラし格納
            point += 31

            'パネルオブジェクトにラベルオブジェクトA(曜日)を追加
            Panel1.Controls.Add(A)
            ' Only the Sunday header turns red. Day buttons get no weekday coloring.
            If acArray(i) = "日" Then
                A.ForeColor = Color.Red
            End If
        Next

        '選択日に指定した年月をカレンダーに表示
        If System.IO.File.Exists("\Program Files\Qualalin_calendar\data\monthInfo.xml") = True And nenTukiCheck = 2525 Then
            myYear = nen
            myMonth = tuki
        Else
            myYear = d.Year                                       '年
            myMonth = d.Month                                     '月
        End If

        'フィールドにnothingを代入（「オブジェクト参照が設定されてい（た・ない）」というエラーを防ぐ）
        xReader = Nothing

        imageArray = New ArrayList                                '配列を初期化
        nenArray = New ArrayList                                  '年保持用の配列を初期化
        tukiArray = New ArrayList                                 '月保持用の配列を初期化
        hiArray = New ArrayList                                   '日保持用の配列を初期化
        titleArray = New ArrayList                                'タイトル保持用の配列を初期化

        ' Without calendarInfo.xml the lists stay empty, no day is gold, and the delete button
        ' starts disabled.
        If System.IO.File.Exists("\Program Files\Qualalin_calendar\data\calendarInfo.xml") = True Then

            '保存場所を指定
            xReader = New Xml.XmlTextReader("\Program Files\Qualalin_calendar\data\calendarInfo.xml")
            ' With no resolver, the reader does not fetch external DTDs or entities referenced by
            ' the file.
            xReader.XmlResolver = Nothing

            'xmlファイルの読み込み
            While xReader.Read()

                If xReader.IsStartElement("画像名") Then
                    '列の要素をリストに格納
                    imageArray.Add(xReader.ReadElementString)
                End If

                If xReader.IsStartElement("年") Then
                    '列の要素をリストに格納
                    nenArray.Add(xReader.ReadElementString)
                End If

                If xReader.IsStartElement("月") Then
                    '列の要素をリストに格納
                    tukiArray.Add(xReader.ReadElementString)
                End If

                If xReader.IsStartElement("日") Then
                    '列の要素をリストに格納
                    hiArray.Add(xReader.ReadElementString)
                End If

                If xReader.IsStartElement("タイトル") Then
                    '列の要素をリストに格納
                    titleArray.Add(xReader.ReadElementString)
                End If

            End While

            'ファイルの閉鎖
            xReader.Close()

        Else
            Button4.Enabled = False
        End If

        ' The colors are set even when Button4 was disabled above. PlanShow enables it later when
        ' a clicked day has a plan.
        With Button4
            .BackColor = Color.Crimson
            .ForeColor = Color.Yellow
        End With

        With Button3
            .BackColor = Color.Navy
            .ForeColor = Color.White
        End With

        '年月日を表示
        DateShow()

        'カレンダーで選択された日にちを和暦に変換し表示
        WarekiShow()

    End Sub

    ''' <summary>
    ''' Rebuilds Panel2 as a 6×7 grid: first the current month's clickable days, then disabled
    ''' leading days from the previous month, then disabled trailing days from the next month.
    ''' Buttons are 30×20 and placed on a 31×21 pixel step.
    ''' </summary>
    Public Sub DateShow()

        ' Each call adds new buttons, so old ones must be removed first or the grids would stack;
        ' they and their fonts are disposed, or their handles would build up.
        For Each oldButton As Control In New ArrayList(Panel2.Controls)
            oldButton.Font.Dispose()
            oldButton.Dispose()
        Next
        Panel2.Controls.Clear()

        Dim lastDay As Integer                                        '月の日数格納用
        Dim lineUp As Integer                                         '1日のポイント調整
        Dim point As Integer = 0                                      '表示する日付のポイント情報を保持
        Dim line As Integer = 0                                       '表示する日付のライン情報を保持

        ' The same check as in Form1_Load. WarekiShow resets nenTukiCheck to 0, so this jump back
        ' to nen/tuki happens only until the first WarekiShow call.
        If nenTukiCheck = 2525 Then
            myYear = nen
            myMonth = tuki
        End If

        '年月表示部 (西暦)
        Label1.Text = myYear & "年" & myMonth & "月"

        Dim nenTuki As String = myYear & "/" & myMonth & "/1"
        Dim youbi As DateTime = CDate(nenTuki)
        ' Weekday counts Sunday as 1, so lineUp is the number of empty cells before day 1. For
        ' example, a month starting on Wednesday gives Weekday 4 and lineUp 3.
        Dim lineUpDay As Integer = Weekday(youbi)                     '1日の曜日を指定
        lineUp = lineUpDay - 1

        ' February gets 29 days whenever the year divides by 4. Any month outside 1–12 stops
        ' drawing here.
        Select Case myMonth
            Case 1, 3, 5, 7, 8, 10, 12
                lastDay = 31
            Case 4, 6, 9, 11
                lastDay = 30
            Case 2
                yearCheck = myYear Mod 4
                If yearCheck = 0 Then                                 'うるう年
                    lastDay = 29
                Else
                    lastDay = 28                                      'うるう年ではない(平年)
                End If
            Case Else
                Exit Sub                                              '月でないものがはいったらここで終了
        End Select

        Dim nokori As Integer
        Dim nokoriCheck As Integer
        Dim nextDay As Integer
        Dim nextMonthDay As Integer
        Dim dayNo As Integer
        Dim nextMonthRow As Integer


        '選択された月の日数分ループし、日付表示
        For dayNo = 1 To lastDay

            '今月のボタン表示用
            myButton = New Button

            '改行処理
            weekRow = Int((dayNo + 6 + lineUp) / 7)
            dayColumn = (dayNo + 6 + lineUp) Mod 7
            point = dayColumn * 31
            line = weekRow * 21 - 21

            With myButton
                .BackColor = Color.White
                .Size = New Size(30, 20)
                .Location = New Point(point, line)
                .Text = dayNo.ToString()                                'dayNoを文字列にしてボタンのプロパティにセット
                .Font = New Font("ＭＳ Ｐゴシック", 11, FontStyle.Regular)
            End With

            ' Year, month and day are each compared as text against the current date. All three
            ' must match for the today highlight.
            nowYearCheck = String.Compare(myYear, CStr(d.Year))
            nowMonthCheck = String.Compare(myMonth, CStr(d.Month))
            nowHiCheck = String.Compare(dayNo, CStr(d.Day))

            If nowYearCheck = 0 And nowMonthCheck = 0 And nowHiCheck = 0 Then
                myButton.ForeColor = Color.Navy
                myButton.BackColor = Color.Pink
                myButton.Font = New Font("Arial Black", 12, FontStyle.Bold)
            End If

            ' These checks run after the today styling, so a day that has a plan shows gold even
            ' if it is today.
            If System.IO.File.Exists("\Program Files\Qualalin_calendar\data\calendarInfo.xml") = True Then

                For planLoop = 0 To imageArray.Count - 1

                    '選択している年月に予定がある場合は、赤文字にボタンの背景をゴールドにする
                    nenCheck = String.Compare(nenArray(planLoop), CStr(myYear))
                    monthCheck = String.Compare(tukiArray(planLoop), CStr(myMonth))
                    hiCheck = String.Compare(hiArray(planLoop), myButton.Text)
                    If nenCheck = 0 And monthCheck = 0 And hiCheck = 0 Then
                        myButton.ForeColor = Color.Red
                        myButton.BackColor = Color.Gold
                        myButton.Font = New Font("Arial Black", 12, FontStyle.Bold)
                    End If
                Next
                selectednenTukiHi = myYear.ToString & "/" & myMonth.ToString & "/" & myButton.Text
            End If
            'パネルオブジェクトにボタンオブジェクトmyButtonを追加
            Panel2.Controls.Add(myButton)

            'クリックイベントの追加
            AddHandler myButton.Click, AddressOf myButton_Click

        Next

        '先月の日をカレンダーに格納
        Select Case lineUp

            ' lineUp 0 means the month starts on Sunday, and then no previous-month days are
            ' drawn.
            Case 1, 2, 3, 4, 5, 6

                Select Case myMonth - 1                            'myMonth - 1 = beforeMonth

                    ' This selects on the previous month's number. 0 stands for December of the
                    ' year before and gets 31 days, and 1 is January.
                    Case 0, 1, 3, 5, 7, 8, 10

                        nokoriCheck = 31

                    Case 4, 6, 9, 11

                        nokoriCheck = 30

                    Case 2

                        yearCheck = myYear Mod 4
                        If yearCheck = 0 Then
                            nokoriCheck = 29
                        Else
                            nokoriCheck = 28
                        End If
                    Case Else
                        Exit Sub

                End Select

                ' This yields exactly lineUp days, ending on the previous month's last day. With
                ' 31 days and lineUp 3, it draws 29, 30 and 31 in columns 0 to 2 of the top row.
                nokori = nokoriCheck - (lineUp - 1)

                'ループ
                For nextDay = nokori To nokoriCheck

                    beforeMonthButton = New Button

                    point = (nextDay - nokori) * 31
                    line = 0

                    With beforeMonthButton
                        .BackColor = Color.Gainsboro
                        .Enabled = False
                        .ForeColor = Color.Blue
                        .Size = New Size(30, 20)
                        .Location = New Point(point, line)
                        .Text = nextDay.ToString()
                        .Font = New Font("ＭＳ Ｐゴシック", 11, FontStyle.Bold)
                    End With

                    'パネルオブジェクトにボタンオブジェクトbeforeMonthButtonを追加
                    Panel2.Controls.Add(beforeMonthButton)
                Next

        End Select

        Select Case myMonth

            Case 1, 3, 5, 7, 8, 10, 12

                nokoriCheck = 31

            Case 4, 6, 9, 11

                nokoriCheck = 30

            Case 2

                yearCheck = myYear Mod 4

                If yearCheck = 0 Then
                    nokoriCheck = 29
                Else
                    nokoriCheck = 28
                End If

            Case Else
                Exit Sub

        End Select

        'ループ
        nokori = nokoriCheck + lineUp
        ' 42 is the 6×7 grid, so the leftover cells take next-month days. A 31-day month with
        ' lineUp 3 gives nokori 34 and 8 trailing days.
        nextMonthDay = 42 - nokori

        Select Case dayColumn
            ' This case matches every column value, so the trailing days are always drawn.
            Case Is >= 0, Is <= 5

                '来月の奴をカレンダーの最後尾に格納
                For nextDay = 1 To nextMonthDay

                    nextMonthButton = New Button

                    point = ((nokori + nextDay + 6) Mod 7) * 31

                    nextMonthRow = Int((nokori + nextDay + 6) / 7)

                    line = nextMonthRow * 21 - 21

                    With nextMonthButton
                        .BackColor = Color.Silver
                        .ForeColor = Color.Navy
                        .Enabled = False
                        .Size = New Size(30, 20)
                        .Location = New Point(point, line)
                        .Text = nextDay.ToString()
                        .Font = New Font("ＭＳ Ｐゴシック", 11, FontStyle.Bold)
                    End With

                    'パネルオブジェクトにボタンオブジェクトnextMonthButtonを追加
                    Panel2.Controls.Add(nextMonthButton)
                Next
        End Select
    End Sub


    'カレンダーに表示されたボタンが押されたときのイベントハンドラー
    Public Sub myButton_Click(ByVal sender As Object, ByVal e As EventArgs)

        '予定登録フォームへ行く前に(予定)のボタンを有効にする
        Button3.Enabled = True
        ' The button text is the day number. CInt turns it back into the selected day.
        Dim btn As Button = DirectCast(sender, Button)

        selectDate = CInt(btn.Text)                                   '選択日
        selectMonth = myMonth                                         '選択月
        nowMonth = selectMonth
        ' The save happens before PlanShow. PlanShow sets planCheck, and selectedDayCheck must be
        ' 1 before WarekiShow so that it formats the clicked date.
        selectMonthSave()                                             '選択日と月をxmlファイルに保存
        PlanShow()                                                    '選択された年月日に予定があれば表示
        selectedDayCheck = 1                                          '下で呼び出す関数WarekiShowの判断用
        WarekiShow()                                                  '選択された日の曜日を表示

    End Sub

    ''' <summary>
    ''' Overwrites monthInfo.xml with a カレンダー root holding 選択年 from myYear and 選択月 from selectMonth.
    ''' The file is rebuilt from scratch on each call, so only the latest selection is kept.
    ''' </summary>
    Public Sub selectMonthSave()

        '選択年月をxmlファイルに格納
        Dim myDocument As New Xml.XmlDocument()
        myDocument.LoadXml("<?xml version='1.0'?><カレンダー />")

        '年要素ノード作成
        Dim Year As Xml.XmlElement = myDocument.CreateElement("選択年")

        '選択年を子ノードに追加
        Dim YearText As Xml.XmlText = myDocument.CreateTextNode(CStr(myYear)) '文字列にキャストして代入
        Year.AppendChild(YearText)

        '月要素ノード作成
        Dim Month As Xml.XmlElement = myDocument.CreateElement("選択月")

        '月を子ノードに追加
        Dim MonthText As Xml.XmlText = myDocument.CreateTextNode(CStr(selectMonth)) '文字列にキャストして代入
        Month.AppendChild(MonthText)

        '親ノード(myDocument)に子ノード(Year)を追加
        myDocument.DocumentElement.AppendChild(Year)

        '親ノード(myDocument)に子ノード(Month)を追加
        myDocument.DocumentElement.AppendChild(Month)

        'ファイルにノードを保存
        myDocument.Save("\Program Files\Qualalin_calendar\data\monthInfo.xml")

        '生成したオブジェクト開放
        myDocument = Nothing

    End Sub

    ''' <summary>
    ''' Builds "year/month/day" from myYear, nowMonth and selectDate and looks for the first stored
    ''' plan with the same joined text. On a match it records the index in ImageNo and sets
    ''' planCheck to 2525. If calendarInfo.xml is missing it returns without touching planCheck or
    ''' the display.
    ''' </summary>
    Public Sub PlanShow()

        'ファイルが存在しない=メソッド終了
        If System.IO.File.Exists("\Program Files\Qualalin_calendar\data\calendarInfo.xml") = False Then Exit Sub

        Dim dateCheck As Integer

        'xmlファイルに登録された日付とクリックされた日付の比較
        clickDate = myYear & "/" & nowMonth & "/" & selectDate

        'xmlファイルに保存された月数ループ数
        For planLoop = 0 To imageArray.Count - 1

            planDate = CStr(nenArray(planLoop)) & "/" & CStr(tukiArray(planLoop)) & "/" & CStr(hiArray(planLoop))
            dateCheck = String.Compare(clickDate, planDate)

            If dateCheck = 0 Then
                'クリックされた年月日に予定あり
                ImageNo = planLoop
                planCheck = 2525

                '予定が存在する場合は削除ボタンを有効にする
                Button4.Enabled = True

                'ループを抜ける
                Exit For
            Else
                ' Runs for each non-matching entry before a match, so the picture and title are
                ' hidden unless a match is found. If the list is empty, the loop body never runs
                ' and the earlier display is left as it was.
                PictureBox1.Visible = False
                Label3.Visible = False
            End If

        Next

        'クリックされた年月日に合致する年月日がxmlファイル保存された場合
        If planCheck = 2525 Then

            ' When the day already has a plan, Button3, which opens the plan entry form, is
            ' disabled. It is enabled again when the day has no plan.
            Button3.Enabled = False

            'イメージオブジェクトに対象の画像をセット
            myImage = New Bitmap(System.IO.File.OpenRead("\Program Files\Qualalin_calendar\calendar_image\image70\" & CStr(imageArray(ImageNo))))

            '画像とタイトルを表示
            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Visible = True
            PictureBox1.Image = myImage
            Label3.Visible = True
            Label3.Text = titleArray(ImageNo)

        Else
            Button3.Enabled = True
        End If

    End Sub

    '来月へ
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        '>>(次月)をクリックで予定を消去
        PictureBox1.Visible = False
        Label3.Visible = False

        ' Moving past December rolls over to January of the next year. nowMonth is updated with it
        ' so that a later PlanShow uses the displayed month.
        myMonth += 1
        nowMonth = myMonth

        'myMonthに13月が入ったらmyYear = myYear + 1として
        If myMonth > 12 Then
            myYear = myYear + 1
            myMonth = 1
            nowMonth = 1
        End If

        '来月へボタンを押すたびに初期化
        Label2.Text = String.Empty
        DateShow()  '描画メソッド

    End Sub

    '前月へ
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        '<<(前月)をクリックで予定を消去
        PictureBox1.Visible = False
        Label3.Visible = False

        ' Moving before January rolls back to December of the previous year, keeping nowMonth in
        ' step.
        myMonth -= 1
        nowMonth = myMonth

        'myMonthに0月が入ったらmyYear = myYear - 1として
        If myMonth < 1 Then               '1月未満の場合
            myYear = myYear - 1
            myMonth = 12
            nowMonth = 12
        End If

        '前月へボタンを押すたびに初期化
        Label2.Text = String.Empty
        DateShow()  '描画メソッド

    End Sub

    ''' <summary>
    ''' Formats the selected date with a ja-JP culture whose calendar is JapaneseCalendar, so the
    ''' "gg" era name and the "yy" era year are produced. The day is taken from selectDate, the
    ''' month from selectMonth and the year from myYear. Afterwards it clears planCheck and
    ''' nenTukiCheck, so each flag affects only one display.
    ''' </summary>
    Public Sub WarekiShow()

        Dim culture As New Globalization.CultureInfo("ja-JP", True)   'カルチャ情報を生成
        Dim jp As New Globalization.JapaneseCalendar                  'カレンダー情報を生成
        culture.DateTimeFormat.Calendar = jp                          '日付書式のカレンダーを和暦カレンダーに設定

        Label2.Visible = True

        Dim formatDate As String = Nothing

        If selectedDayCheck = 1 Then

            ' A selectMonth of 0 is treated as December before the DateTime is built.
            If selectMonth = 0 Then
                selectMonth = 12
            End If

            'system.datetime型を格納するdate１を生成
            Dim date1 As New System.DateTime(myYear, selectMonth, selectDate)

            '西暦を和暦表示
            formatDate = date1.ToString("gg yy年MM月dd日dddd", culture)
        End If

        ' When PlanShow found a plan, the date is shown in red with "の予定です。" appended. Otherwise
        ' the label shows just the date, or nothing if no day was selected.
        If planCheck = 2525 Then
            Label2.ForeColor = Color.Red
            Label2.Text = formatDate & "の予定です。"
        Else
            Label2.ForeColor = Color.Empty
            Label2.Text = formatDate
        End If
        planCheck = 0
        nenTukiCheck = 0
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Stays disabled until the next day click enables it again, so repeated clicks do not open
        ' another entry form meanwhile.
        Button3.Enabled = False
        Dim f2 As New yotei_Form2
        f2.Show()
    End Sub


    ''' <summary>
    ''' Clicking the picture hides the picture, the title and the date label together.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        PictureBox1.Visible = False
        Label3.Visible = False
        Label2.Visible = False
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim dF As New deleteForm
        dF.Show()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Cleared first so DateShow does not jump back to nen/tuki, and so WarekiShow shows no
        ' earlier selected day with the new year.
        nenTukiCheck = 0
        selectedDayCheck = 0
        weekRow = 0
        ' The current date is read again so that the today highlight and the returned month follow
        ' the clock rather than the time the form was loaded.
        d = Now
        myYear = d.Year
        myMonth = d.Month
        DateShow()
        WarekiShow()
    End Sub

End Class
