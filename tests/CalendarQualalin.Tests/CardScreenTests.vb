Imports System.Drawing
Imports System.Xml

Public Class CardScreenTests
    Inherits ScreenTest

    ''' <summary>
    ''' Clicks an enabled day in the calendar grid, opens the card screen with Button3 and returns
    ''' the newest card form.
    ''' </summary>
    Private Function OpenCards(f As Form1, day As Integer) As yotei_Form2
        ClickDay(f, day)
        f.Button3.PerformClick()
        Return Opened(Of yotei_Form2)()
    End Function

    Private Shared Function Captions(c As yotei_Form2) As String
        Return String.Join(" ", c.Panel1.Controls.OfType(Of Label)().Select(Function(l) l.Text))
    End Function

    ''' <summary>
    ''' Builds a WM_KEYDOWN message (0x100) for Button1 and runs it through PreProcessMessage, the
    ''' path a keystroke takes before it is dispatched.
    ''' </summary>
    Private Shared Sub Press(c As yotei_Form2, key As Keys)
        Dim m = Message.Create(c.Button1.Handle, &H100, New IntPtr(key), IntPtr.Zero)
        c.Button1.PreProcessMessage(m)
    End Sub

    <Fact>
    Sub OpensOnTheFirstPageOfCards()
        Dim c = OpenCards(ShowCalendar(), 20)
        Assert.Equal($"{Today.Year}年{Today.Month}月20日", c.Label4.Text)
        ' The first page holds six cards, each image 70 pixels wide.
        Assert.Equal("会議 誕生日 買い物 病院 旅行 食事", Captions(c))
        Assert.All(c.Panel1.Controls.OfType(Of PictureBox)(), Sub(p) Assert.Equal(70, p.Image.Width))
        Assert.Equal("1/2", c.Label1.Text)
    End Sub

    <Fact>
    Sub PagesWrapByPanelTextAndArrowKeys()
        Dim c = OpenCards(ShowCalendar(), 20)
        ' Pressing on Label3 should turn Panel3 gray, and releasing should restore Gainsboro, like
        ' a button's pressed look.
        Raise(c.Label3, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Equal(Color.Gray, c.Panel3.BackColor)
        Raise(c.Label3, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Equal(Color.Gainsboro, c.Panel3.BackColor)
        ' The two pages wrap both ways: Label3 and Right go forward, Label2 and Left go back, so
        ' going backward from 1/2 lands on 2/2.
        Click(c.Label3)
        Assert.Equal("2/2 映画 勉強 運動 掃除 仕事 休み", c.Label1.Text & " " & Captions(c))
        Click(c.Label3)
        Assert.Equal("1/2 会議", c.Label1.Text & " " & Captions(c).Split(" "c)(0))
        Click(c.Label2)
        Assert.Equal("2/2", c.Label1.Text)
        Press(c, Keys.Right)
        Assert.Equal("1/2", c.Label1.Text)
        Press(c, Keys.Left)
        Assert.Equal("2/2", c.Label1.Text)
    End Sub

    <Fact>
    Sub TappingACardRecordsAPlanAndKeepsThePage()
        Dim f = ShowCalendar()
        Dim c = OpenCards(f, 20)
        Click(c.Label3)
        Dim pictures = c.Panel1.Controls.OfType(Of PictureBox)().ToList()
        ' pictures(1) is the second card of page two, 勉強, saved with card08.png; the page shown
        ' must carry over to a new card form, so day 21's first card is 映画, card07.png.
        Dim message = Answer(DialogResult.OK, Sub() Click(pictures(1)))
        Assert.Contains($"{Today.Year}/{Today.Month}/20に勉強の予定を記録しました。", message)
        Assert.Equal(70, pictures.Last().Image.Width)
        c.Close()
        c = OpenCards(f, 21)
        Assert.Equal("2/2", c.Label1.Text)
        Answer(DialogResult.OK, Sub() Click(c.Panel1.Controls.OfType(Of PictureBox)().First()))
        Dim plans As New XmlDocument
        plans.Load(PlansFile)
        Assert.Equal("予定", plans.DocumentElement.Name)
        ' Plans are appended in the order tapped, each with image, year, month, day and title.
        Assert.Equal({$"card08.png {Today.Year} {Today.Month} 20 勉強", $"card07.png {Today.Year} {Today.Month} 21 映画"},
                     plans.DocumentElement.ChildNodes.Cast(Of XmlNode)().Select(Function(plan) String.Join(" ", plan.ChildNodes.Cast(Of XmlNode)().Select(Function(n) n.InnerText))))
    End Sub

    <Fact>
    Sub NowAndBackOpenTheCalendar()
        Dim f = ShowCalendar()
        f.Button2.PerformClick()
        Dim shown = f.Label1.Text
        Dim c = OpenCards(f, 5)
        ' Button1 should reopen the calendar at the month shown before, here next month, while
        ' Button3 opens it at the current month.
        c.Button1.PerformClick()
        Assert.Equal(shown, Opened(Of Form1)().Label1.Text)
        c.Button3.PerformClick()
        Assert.Equal(ThisMonth, Opened(Of Form1)().Label1.Text)
    End Sub

    <Fact>
    Sub ClosingTheCardScreenLeavesTheCalendar()
        Dim f = ShowCalendar()
        Dim c = OpenCards(f, 5)
        c.Close()
        Assert.True(c.IsDisposed)
        f.Button2.PerformClick()
        Assert.False(f.IsDisposed)
    End Sub
End Class
