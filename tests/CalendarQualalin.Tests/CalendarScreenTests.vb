Imports System.Drawing
Imports System.Xml

''' <summary>
''' Drives the calendar form through its buttons and checks the grid, the plan highlight, the saved
''' month and the screens it opens; each test starts with no plans and no saved month.
''' </summary>
Public Class CalendarScreenTests
    Inherits ScreenTest

    <Fact>
    Sub StartShowsThisMonthWithItsPlansInGold()
        ' One plan on the 10th of the current month, so exactly one enabled cell should turn gold.
        WritePlans($"card01.png,{Today.Year},{Today.Month},10,会議")
        Dim f = ShowCalendar()
        Assert.Equal(ThisMonth, f.Label1.Text)
        Assert.Equal("日月火水木金土", String.Concat(f.Panel1.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
        Dim cells = f.Panel2.Controls.OfType(Of Button)().ToList()
        ' Six rows of seven cells, with the days outside the month filling the rest as disabled
        ' buttons.
        Assert.Equal(42, cells.Count)
        Assert.Equal(Date.DaysInMonth(Today.Year, Today.Month), cells.Where(Function(b) b.Enabled).Count())
        ' The disabled buttons in the top row are the tail of the previous month, so their count
        ' equals the first day's DayOfWeek with Sunday as 0; a month starting on a Thursday has
        ' four.
        Assert.Equal(CInt(New Date(Today.Year, Today.Month, 1).DayOfWeek), cells.Where(Function(b) Not b.Enabled AndAlso b.Top = 0).Count())
        Assert.Equal({"10"}, cells.Where(Function(b) b.BackColor = Color.Gold).Select(Function(b) b.Text))
        ' Twelve presses of Button2 move a year ahead, where no cell is expected to stay pink.
        For i = 1 To 12
            f.Button2.PerformClick()
        Next
        Assert.DoesNotContain(f.Panel2.Controls.OfType(Of Button)(), Function(b) b.BackColor = Color.Pink)
    End Sub

    <Theory>
    <InlineData(2024, 2, "28 29 30 31", 29)>
    <InlineData(2024, 3, "25 26 27 28 29", 31)>
    <InlineData(2026, 1, "28 29 30 31", 31)>
    Sub GridLeadsWithTheLastDaysOfThePreviousMonth(year As Integer, month As Integer, leading As String, days As Integer)
        Dim f = ShowCalendar()
        Module1.nen = year
        Module1.tuki = month
        Module1.nenTukiCheck = 2525
        f.DateShow()
        Dim cells = f.Panel2.Controls.OfType(Of Button)().ToList()
        Assert.Equal(leading, String.Join(" ", cells.Where(Function(b) Not b.Enabled AndAlso b.Top = 0).Select(Function(b) b.Text)))
        Assert.Equal(days, cells.Where(Function(b) b.Enabled).Count())
        Assert.Equal(42, cells.Count)
    End Sub

    <Fact>
    Sub MonthButtonsCrossTheYear()
        Dim f = ShowCalendar()
        ' Button1 steps back one month, so Today.Month presses land on December of the year
        ' before; in May, five presses pass through April to January and reach December.
        For i = 1 To Today.Month
            f.Button1.PerformClick()
        Next
        Assert.Equal($"{Today.Year - 1}年12月", f.Label1.Text)
        f.Button2.PerformClick()
        Assert.Equal($"{Today.Year}年1月", f.Label1.Text)
    End Sub

    <Fact>
    Sub ClickingADaySavesItsMonthAndShowsItsPlan()
        WritePlans($"card02.png,{Today.Year},{Today.Month},10,誕生日")
        Dim f = ShowCalendar()
        ' Day 11 has no plan, so the picture stays hidden and Button3 is enabled; day 10 has one,
        ' which moves the enabled state to Button4.
        ClickDay(f, 11)
        Assert.False(f.PictureBox1.Visible)
        Assert.True(f.Button3.Enabled)
        ClickDay(f, 10)
        Dim saved As New XmlDocument
        saved.Load(MonthFile)
        Assert.Equal($"{Today.Year}|{Today.Month}", saved.DocumentElement("選択年").InnerText & "|" & saved.DocumentElement("選択月").InnerText)
        Assert.StartsWith("令和", f.Label2.Text)
        Assert.EndsWith($"{Today.Month:00}月10日{New Date(Today.Year, Today.Month, 10).ToString("dddd", New Globalization.CultureInfo("ja-JP"))}の予定です。", f.Label2.Text)
        Assert.True(f.PictureBox1.Visible)
        Assert.Equal(70, f.PictureBox1.Image.Width)
        Assert.Equal("誕生日", f.Label3.Text)
        Assert.True(f.Button4.Enabled)
        Assert.False(f.Button3.Enabled)
    End Sub

    <Fact>
    Sub ClickingThePlanPictureHidesIt()
        WritePlans($"card02.png,{Today.Year},{Today.Month},10,誕生日")
        Dim f = ShowCalendar()
        ClickDay(f, 10)
        Click(f.PictureBox1)
        Assert.False(f.PictureBox1.Visible Or f.Label3.Visible Or f.Label2.Visible)
    End Sub

    <Fact>
    Sub NowButtonReturnsToThisMonth()
        Dim f = ShowCalendar()
        Module1.nen = 2024
        Module1.tuki = 2
        Module1.nenTukiCheck = 2525
        f.DateShow()
        ' Day 29 exists in February 2024 only because it is a leap year; Button5 must then return
        ' to the current month and clear Label2.
        ClickDay(f, 29)
        f.Button2.PerformClick()
        f.Button5.PerformClick()
        Assert.Equal(ThisMonth, f.Label1.Text)
        Assert.Equal("", f.Label2.Text)
    End Sub

    <Fact>
    Sub PlanAndDeleteButtonsOpenTheirScreens()
        WritePlans($"card02.png,{Today.Year},{Today.Month},10,誕生日")
        Dim f = ShowCalendar()
        ClickDay(f, 11)
        f.Button3.PerformClick()
        Assert.Single(Application.OpenForms.OfType(Of yotei_Form2)())
        f.Button4.PerformClick()
        Assert.Single(Application.OpenForms.OfType(Of deleteForm)())
    End Sub
End Class
