Imports System.IO
Imports System.Xml

Public Class DeleteScreenTests
    Inherits ScreenTest

    Private Function OpenDelete() As deleteForm
        ' Three plans in different months and years; day 1 exists in every month, so ClickDay
        ' always finds it.
        WritePlans("card01.png,2025,3,5,会議", "card08.png,2025,7,9,勉強", "card12.png,2026,1,2,休み")
        Dim f = ShowCalendar()
        ClickDay(f, 1)
        f.Button4.PerformClick()
        Return Opened(Of deleteForm)()
    End Function

    <Fact>
    Sub ListsPlansInTheOrderRecorded()
        Dim d = OpenDelete()
        ' Rows read year-month-day without zero padding, in file order.
        Assert.Equal({"2025-3-5", "2025-7-9", "2026-1-2"}, d.ListBox1.Items.Cast(Of String)())
    End Sub

    <Fact>
    Sub SelectingARowShowsItsCard()
        Dim d = OpenDelete()
        ' Selecting row 1 shows its 70-pixel card and title and enables Button1.
        d.ListBox1.SelectedIndex = 1
        Assert.Equal(70, d.PictureBox1.Image.Width)
        Assert.Equal("勉強", d.Label1.Text)
        Assert.True(d.Button1.Enabled)
    End Sub

    <Fact>
    Sub DeleteRemovesOnlyTheSelectedPlanWhenConfirmed()
        Dim d = OpenDelete()
        d.ListBox1.SelectedIndex = 1
        Dim before = File.ReadAllBytes(PlansFile)
        ' Cancel must leave the file unchanged byte for byte; OK removes only 勉強 and opens a
        ' calendar at the deleted plan's month.
        Assert.Contains("2025-7-9の予定を削除しますか？", Answer(DialogResult.Cancel, AddressOf d.Button1.PerformClick))
        Assert.Equal(before, File.ReadAllBytes(PlansFile))
        Answer(DialogResult.OK, AddressOf d.Button1.PerformClick)
        Dim plans As New XmlDocument
        plans.Load(PlansFile)
        Assert.Equal({"会議", "休み"}, plans.GetElementsByTagName("タイトル").Cast(Of XmlNode)().Select(Function(n) n.InnerText))
        Assert.Equal("2025年7月", Opened(Of Form1)().Label1.Text)
    End Sub

    <Fact>
    Sub BackOpensTheCalendar()
        Dim d = OpenDelete()
        d.Button2.PerformClick()
        ' Button2 opens a new calendar beside the one the test started with.
        Assert.Equal(2, Application.OpenForms.OfType(Of Form1)().Count())
    End Sub
End Class
