Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of the screen tests. The program keeps its data in the one folder \Program Files\Qualalin_calendar,
''' so each test moves the plans and the month saved there aside (to *.kept, unless a run that died left
''' them there already), starts with none, and moves them back at its end, after closing its forms.
''' </summary>
Public MustInherit Class ScreenTest
    Implements IDisposable

    Protected Const PlansFile As String = "/Program Files/Qualalin_calendar/data/calendarInfo.xml"
    Protected Const MonthFile As String = "/Program Files/Qualalin_calendar/data/monthInfo.xml"
    Protected ReadOnly Today As Date = Date.Today
    Protected ReadOnly ThisMonth As String = $"{Today.Year}年{Today.Month}月"

    Protected Sub New()
        For Each name In {PlansFile, MonthFile}
            If File.Exists(name) AndAlso Not File.Exists(name & ".kept") Then File.Move(name, name & ".kept")
            File.Delete(name)
        Next
        Module1.keepPageCheck = 0
        Module1.nenTukiCheck = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Dispose()
        Next
        For Each name In {PlansFile, MonthFile}
            File.Delete(name)
            If File.Exists(name & ".kept") Then File.Move(name & ".kept", name)
        Next
    End Sub

    ''' <summary>Writes calendarInfo.xml with one plan for each "image,year,month,day,title".</summary>
    Protected Shared Sub WritePlans(ParamArray plans As String())
        Dim xml = "<?xml version=""1.0""?><予定>"
        For Each plan In plans
            Dim v = plan.Split(","c)
            xml &= $"<メイン><画像名>{v(0)}</画像名><年>{v(1)}</年><月>{v(2)}</月><日>{v(3)}</日><タイトル>{v(4)}</タイトル></メイン>"
        Next
        File.WriteAllText(PlansFile, xml & "</予定>")
    End Sub

    Protected Shared Function ShowCalendar() As Form1
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    Protected Shared Sub ClickDay(f As Form1, day As Integer)
        f.Panel2.Controls.OfType(Of Button)().First(Function(b) b.Enabled AndAlso b.Text = day.ToString()).PerformClick()
    End Sub

    ''' <summary>The form of that type opened last.</summary>
    Protected Shared Function Opened(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>Raises a control's own event method (OnClick, OnMouseDown...), as the mouse there would.</summary>
    Protected Shared Sub Raise(c As Control, method As String, e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {e})
    End Sub

    Protected Shared Sub Click(c As Control)
        Raise(c, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Runs act and answers the message box it shows with the given button, from a WinForms timer that
    ''' ticks in the box's own loop; returns the box's texts.
    ''' </summary>
    Protected Shared Function Answer(result As DialogResult, act As Action) As String
        Dim text As String = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                               If box Is Nothing Then Return
                               t.Stop()
                               text = String.Join("|", box.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).
                                   Where(Function(field) field.FieldType Is GetType(String)).Select(Function(field) field.GetValue(box)))
                               box.DialogResult = result
                           End Sub
        t.Start()
        act()
        t.Dispose()
        Return text
    End Function
End Class
