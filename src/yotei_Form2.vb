' Shows the picture cards listed in QualalinCard.xml, six to a page, and saves a tapped card as a
' schedule entry for the date chosen in Module1. Load reads the XML into lists of captions, sort
' values and image file names, works out the page count and calls ImageShowGo, which adds a
' PictureBox and a caption Label to Panel1 for each card. Picture_Click appends an entry to
' calendarInfo.xml and saves the current card range in Module1. NextButton and PreviousButton,
' reached from panels, labels and arrow keys, dispose the old cards, move ImageNo by one page and
' redraw.
Imports System.Xml
Imports System.Data.SqlClient
Imports System.IO
Imports System.Resources

Public Class yotei_Form2

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows Form Designer で必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    '転送元のXMLファイルのストリームを作っておく
    Dim xReader As XmlTextReader
    ''' <summary>
    ''' altArray and sortArray get an entry on every pass of the read loop, but imageArray gets one
    ''' only at an image element. ImageShowGo and Picture_Click index altArray and imageArray with
    ''' the same number.
    ''' </summary>
    Dim imageArray As ArrayList
    Dim altArray As ArrayList
    Dim sortArray As ArrayList
    ''' <summary>
    ''' Position of the card within the page being drawn, 1 to 6, reset at the start of ImageShowGo.
    ''' </summary>
    Dim no As Integer
    ''' <summary>
    ''' Top-left corner of the grid cell for the current card, before the margins are added.
    ''' </summary>
    Dim myX As Integer
    Dim myY As Integer

    Dim nowPage As Integer = 1
    ''' <summary>
    ''' Cards per page. The layout in ImageShowGo has exactly six cells, so changing this value also
    ''' needs new cell positions there.
    ''' </summary>
    Dim imageCount As Integer = 6
    Dim pageCount As Integer = 0
    Dim maxImage As Integer = 114
    Dim dummyPageNo As Integer
    Dim picNo As String
    Dim selectImageName As String
    ''' <summary>
    ''' Holds only the bitmap created last. Each card's own bitmap is disposed through its
    ''' PictureBox in DisposeCards.
    ''' </summary>
    Dim mImage As System.Drawing.Image
    Dim xmldoc As XmlDocument

    Private Sub yotei_Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized

        ' Shows the chosen date in the form year年month月day日 from the values set in Module1.
        Label4.Text = Module1.myYear & "年" & Module1.selectMonth & "月" & Module1.selectDate & "日"

        Module1.ImageNo = 0

        '読み込むファイル名のストリームを作る
        xReader = New XmlTextReader("\Program Files\Qualalin_calendar\calendar_image\image70\QualalinCard.xml")

        imageArray = New ArrayList


        altArray = New ArrayList
        sortArray = New ArrayList


        no = 0
        ' The four reads step past the leading nodes of QualalinCard.xml so the loop starts at the
        ' card entries, so the file must keep that prefix.
        xReader.Read()
        xReader.Read()
        xReader.Read()
        xReader.Read()
        ' On each node the first attribute value goes to altArray and the second to sortArray,
        ' before the node is checked for being an image element.
        Do While xReader.Read
            '属性を持つ場合は、読み込む
            xReader.MoveToFirstAttribute()
            altArray.Add(xReader.Value)
            xReader.MoveToNextAttribute()
            sortArray.Add(xReader.Value)
            ' IsStartElement moves the reader from the attribute back to its element.
            ' ReadElementString then takes the file name text and moves past the end tag.
            If xReader.IsStartElement("image") = True Then
                imageArray.Add(xReader.ReadElementString)
            End If
        Loop

        'ページ数を数える
        pageCount = CInt(imageArray.Count / imageCount)
        'ファイルを閉じる
        xReader.Close()


        ' After a card was tapped, keepPageCheck is 1 and the page that was showing is restored
        ' instead of page 1.
        If Module1.keepPageCheck = 1 Then
            Module1.ImageNo = Module1.selectedImageNo
        End If
        ' ImageNo 12 gives page 3. On a fresh load ImageNo is 0, so the page is 1.
        Module1.pageNo = CInt(Module1.ImageNo / imageCount + 1)
        'ページ数を表示(18ページ中の4ページ目等）

        Label1.Text = Module1.pageNo & "/" & pageCount

        ImageShowGo()


    End Sub
    ''' <summary>
    ''' Adds up to six cards for the range beginNo to lastNo. Pictures and captions are taken from
    ''' ImageNo plus the card's position, while each PictureBox keeps the range index cnt for
    ''' Picture_Click.
    ''' </summary>
    Sub ImageShowGo()

        Dim cnt As Integer
        no = 0

        ' A negative ImageNo draws nothing and leaves the label unchanged.
        If Module1.ImageNo < 0 Then
            Exit Sub
        End If

        ' keepPageCheck = 1 reuses the range saved by Picture_Click; otherwise the range follows
        ' pageNo, so page 3 gives cards 12 to 17.
        If Module1.keepPageCheck = 1 Then
            Module1.beginNo = Module1.begin
            Module1.lastNo = Module1.last
            Module1.ImageNo = Module1.selectedImageNo
        Else
            Module1.beginNo = Module1.pageNo * imageCount - imageCount
            Module1.lastNo = Module1.pageNo * imageCount - 1
            Module1.keepPageCheck = 0
        End If
        'ファイルが例え誤ってダブルクリックされたとしても正確に読み出される

        If Module1.ImageNo >= (imageArray.Count - imageCount + 1) Then
            Module1.beginNo = 0
            Module1.lastNo = imageCount - 1
            Module1.ImageNo = 0
            Module1.pageNo = 1
        End If

        For cnt = Module1.beginNo To Module1.lastNo


            'わたしのコンピュータにある絵をPictureBoxに表示
            no = no + 1
            ' Two columns 98 pixels apart and three rows 87 pixels apart. Any position past the
            ' sixth leaves the loop.
            If no = 1 Then
                myX = 0
                myY = 0
            ElseIf no = 2 Then
                myX = 98
                myY = 0
            ElseIf no = 3 Then
                myX = 0
                myY = 87
            ElseIf no = 4 Then
                myX = 98
                myY = 87
            ElseIf no = 5 Then
                myX = 0
                myY = 174
            ElseIf no = 6 Then
                myX = 98
                myY = 174
            Else
                Exit For
            End If
            Dim myXmargin As Integer = 28
            Dim myYmargin As Integer = 1

            ' The file name comes from imageArray at ImageNo plus the card position, so the shown
            ' picture follows ImageNo even when a saved range is being reused.
            mImage = New System.Drawing.Bitmap(System.IO.File.OpenRead("\Program Files\Qualalin_calendar\calendar_image\image70\" & imageArray(no - 1 + Module1.ImageNo).ToString))
            ' Records the first card of the drawn page and clears keepPageCheck, so a saved range
            ' is reused for only one redraw.
            Module1.selectedImageNo = Module1.ImageNo
            Module1.keepPageCheck = 0

            Dim picBox As New PictureBox
            With picBox
                ' Text carries the list index cnt, which Picture_Click parses back to find the
                ' card's image name and caption.
                .Text = cnt.ToString
                .Width = 70
                .Height = 70
                .Location = New Point(myX + myXmargin, myY + myYmargin)
                .Image = mImage
            End With

            Dim captionLabel As New Label()
            With captionLabel
                ' Each caption gets its own Font, which DisposeCards disposes with the label.
                .Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9, System.Drawing.FontStyle.Regular)
                .Size = New System.Drawing.Size(110, 16)
                .TextAlign = System.Drawing.ContentAlignment.TopCenter

                .ForeColor = Color.Black

                .Text = altArray(no - 1 + Module1.ImageNo)
                ' The 110-pixel label starts 22 pixels left of the 70-pixel picture, so it sits
                ' roughly centred 71 pixels below the picture's top.
                .Location = New Point(myX + myXmargin - 22, myY + myYmargin + 71)
            End With

            AddHandler picBox.Click, New EventHandler(AddressOf Picture_Click)
            With Panel1 '検索パネルのレイアウト
                .Controls.Add(picBox)    'パネルから指定パラメータを検索
                .Controls.Add(captionLabel)
            End With

        Next cnt
        Label1.Text = Module1.pageNo & "/" & pageCount


    End Sub
    ''' <summary>
    ''' Marks the tapped card red, saves the page range for a later redraw, and appends the card and
    ''' the chosen date to calendarInfo.xml.
    ''' </summary>
    Private Sub Picture_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Module1.formNo = 2

        Dim picBox As PictureBox = CType(sender, PictureBox)

        picNo = picBox.Text


        picBox.BackColor = Color.Red

        Dim cntNo As Integer = Integer.Parse(picNo)
        ' cntNo is the range index stored in Text, so it indexes imageArray and altArray directly.
        selectImageName = imageArray(cntNo)

        Module1.selectTitle = altArray(cntNo)

        Module1.showImage = selectImageName

        ' Saving the range and setting keepPageCheck to 1 makes the next ImageShowGo redraw this
        ' same page.
        Module1.begin = Module1.beginNo
        Module1.last = Module1.lastNo
        Module1.keepPageCheck = 1


        '選んだアイコンをデータファイルへ書き込む処理をする


        xmldoc = New XmlDocument
        ' When no data file exists yet, the document starts with an empty 予定 root element so that
        ' entries can be appended to it.
        If Not File.Exists("\Program Files\Qualalin_calendar\data\calendarInfo.xml") Then
            xmldoc.LoadXml("<?xml version='1.0'?><予定 />")
        Else
            xmldoc.Load("\Program Files\Qualalin_calendar\data\calendarInfo.xml")
        End If
        Dim RootNode As XmlNode = xmldoc.DocumentElement

        'Root要素（文字列はElement名になる）
        Dim xRoot As XmlElement = xmldoc.CreateElement("メイン")

        'Child要素
        Dim xChildImage As XmlElement = xmldoc.CreateElement("画像名")
        'Child要素に書き込む文章をTextNodeのValueプロパティにセットする
        Dim xTextImage As XmlText = xmldoc.CreateTextNode(Module1.showImage)
        xChildImage.AppendChild(xTextImage)

        'Child要素
        Dim xChildYear As XmlElement = xmldoc.CreateElement("年")
        'Child要素に書き込む文章をTextNodeのValueプロパティにセットする
        Dim xTextYear As XmlText = xmldoc.CreateTextNode(Module1.myYear)
        xChildYear.AppendChild(xTextYear)

        'Child要素
        Dim xChildMonth As XmlElement = xmldoc.CreateElement("月")
        'Child要素に書き込む文章をTextNodeのValueプロパティにセットする
        Dim xTextMonth As XmlText = xmldoc.CreateTextNode(Module1.selectMonth)
        xChildMonth.AppendChild(xTextMonth)

        'Child要素
        Dim xChildDate As XmlElement = xmldoc.CreateElement("日")
        'Child要素に書き込む文章をTextNodeのValueプロパティにセットする
        Dim xTextDate As XmlText = xmldoc.CreateTextNode(Module1.selectDate)
        xChildDate.AppendChild(xTextDate)

        'Child要素
        Dim xChildDateTime As XmlElement = xmldoc.CreateElement("タイトル")
        'Child要素に書き込む文章をTextNodeのValueプロパティにセットする
        Dim xTextDateTime As XmlText = xmldoc.CreateTextNode(Module1.selectTitle)
        xChildDateTime.AppendChild(xTextDateTime)

        ' The five children are written in the fixed order image name, year, month, day, title.
        ' Appending to the root adds each entry after the earlier ones.
        xRoot.AppendChild(xChildImage)
        xRoot.AppendChild(xChildYear)
        xRoot.AppendChild(xChildMonth)
        xRoot.AppendChild(xChildDate)
        xRoot.AppendChild(xChildDateTime)


        ' 親ノードの子要素の最後に追加
        RootNode.AppendChild(xRoot)
        ' 保存
        xmldoc.Save("\Program Files\Qualalin_calendar\data\calendarInfo.xml")
        xmldoc = Nothing

        Module1.readImage = String.Empty
        Module1.readTitle = String.Empty

        Dim mymessage As String
        ' Confirms the saved entry as year/month/day followed by the card title.
        mymessage = Module1.myYear & "/" & Module1.selectMonth & "/" & Module1.selectDate & "に" & Module1.selectTitle & "の予定を記録しました。"
        MsgBox(mymessage)
    End Sub


    ''' <summary>
    ''' Moves forward one page. pageNo comes from the new ImageNo: 12 gives (12+6)/6 = 3. Past the
    ''' last full page, ImageShowGo resets to page 1.
    ''' </summary>
    Sub NextButton()
        Module1.ImageNo = Module1.ImageNo + imageCount

        ' Disposing has to come before Clear, because Clear only removes the controls and leaves
        ' their bitmaps and fonts alive.
        DisposeCards()
        Panel1.Controls.Clear()

        Module1.pageNo = CInt((Module1.ImageNo + imageCount) / imageCount)
        Module1.keepPageCheck = 0
        ImageShowGo()
    End Sub

    ''' <summary>
    ''' Disposes the cards in Panel1 with their bitmaps and caption fonts, or their handles would
    ''' build up as the pages turn.
    ''' </summary>
    Private Sub DisposeCards()
        ' The controls are copied into a new list first, because disposing a control removes it
        ' from Panel1.Controls, which would change the collection while it is being iterated.
        For Each oldCard As Control In New ArrayList(Panel1.Controls)
            ' Every control that is not a PictureBox is treated as a caption label with its own
            ' font.
            If TypeOf oldCard Is PictureBox Then CType(oldCard, PictureBox).Image.Dispose() Else oldCard.Font.Dispose()
            oldCard.Dispose()
        Next
    End Sub

    Sub PreviousButton()
        If Module1.ImageNo = 0 Then
            Module1.ImageNo = imageArray.Count - imageCount
        Else
            Module1.ImageNo = Module1.ImageNo - imageCount
        End If

        ' Same as in NextButton: the old cards must go, disposed, before ImageShowGo adds new ones.
        DisposeCards()
        Panel1.Controls.Clear()

        Module1.pageNo = CInt(Module1.ImageNo / imageCount + 1)
        Module1.keepPageCheck = 0
        ImageShowGo()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' nenTukiCheck is set before the new Form1 is created and shown.
        Module1.nenTukiCheck = 0
        Dim myform As New Form1
        Call myform.Show()

    End Sub

    ''' <summary>
    ''' The Right and Left arrow keys page like the &gt;&gt; and &lt;&lt; panels. A focused button would
    ''' take them to move the focus, so ProcessDialogKey hands them to this handler first.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        ' Returning True marks the arrow key as handled, so the base class does not also use it to
        ' move the focus.
        If keyData <> Keys.Right And keyData <> Keys.Left Then Return MyBase.ProcessDialogKey(keyData)
        OnKeyDown(New KeyEventArgs(keyData))
        Return True
    End Function

    Private Sub yotei_Form2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Right goes to the next page and Left to the previous one. Up and all other keys do
        ' nothing.
        Select Case e.KeyCode

            Case Keys.Right
                '　→キーを押されたときの処理

                Call NextButton()
            Case Keys.Left
                '　←キーを押されたときの処理

                Call PreviousButton()

            Case Keys.Up

                '　↑キーを押されたときの処理

            Case Else
                '　それ以外のキーを押されたときの処理

        End Select
    End Sub
    Sub form1Close()
        Dim closeForm As New Form1
        closeForm.Close()
        closeForm = Nothing
    End Sub

    ''' <summary>
    ''' Both Panel2 and its Label2 page back, and Panel3 with Label3 pages forward, so a tap on the
    ''' label works like a tap on the panel.
    ''' </summary>
    Private Sub Panel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel2.Click, Label2.Click
        Call PreviousButton()
    End Sub

    Private Sub Panel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel3.Click, Label3.Click
        Call NextButton()
    End Sub

    ''' <summary>
    ''' The panel turns gray while the left button is held and back to Gainsboro on release, as
    ''' feedback for the press.
    ''' </summary>
    Private Sub Panel2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseDown, Label2.MouseDown
        Select Case e.Button
            Case System.Windows.Forms.MouseButtons.Left   '←ボタンが押された
                '←ボタンが押されているときの処理
                Panel2.BackColor = Color.Gray
            Case Else
                'その他のボタンが押された
                'その他のボタンが押されているときの処理
        End Select
    End Sub


    Private Sub Panel2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseUp, Label2.MouseUp
        Select Case e.Button
            Case System.Windows.Forms.MouseButtons.Left   '←ボタンが離された
                '←ボタンが離されたときの処理
                Panel2.BackColor = Color.Gainsboro
            Case Else
                'その他のボタンが離された
                'その他のボタンが離されたときの処理
        End Select
    End Sub

    Private Sub Panel3_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel3.MouseDown, Label3.MouseDown
        Select Case e.Button
            Case System.Windows.Forms.MouseButtons.Left   '←ボタンが押された
                '←ボタンが押されているときの処理
                Panel3.BackColor = Color.Gray
            Case Else
                'その他のボタンが押された
                'その他のボタンが押されているときの処理
        End Select
    End Sub
    Private Sub Panel3_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel3.MouseUp, Label3.MouseUp
        Select Case e.Button
            Case System.Windows.Forms.MouseButtons.Left   '←ボタンが離された
                '←ボタンが離されたときの処理
                Panel3.BackColor = Color.Gainsboro
            Case Else
                'その他のボタンが離された
                'その他のボタンが離されたときの処理
        End Select
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' nenTukiCheck is set to 2525, and nen and tuki are copied from myYear and myMonth, before
        ' the new Form1 is created and shown.
        Module1.nenTukiCheck = 2525
        Module1.nen = Module1.myYear
        Module1.tuki = Module1.myMonth
        Dim myform As New Form1
        Call myform.Show()
    End Sub
End Class
