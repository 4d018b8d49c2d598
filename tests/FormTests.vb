''' <summary>
''' Drives Form1 as the program shows it. Mono's Windows Forms takes one form at a time, so
''' these tests share one collection and never run in parallel.
''' </summary>
<Collection("Form1")>
Public Class FormTests

    Private Shared Function ShowForm() As Form1
        Dim form As New Form1
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    <Fact>
    Public Sub StartFillsTheStopTimeAndTheListColumn()
        Using form As Form1 = ShowForm()
            Assert.Equal("Webio-Logger", form.Text)
            Assert.Equal("no connection", form.sb_status.Text)
            Assert.Equal(CStr(Now.Year), form.ed_year0.Text)
            Assert.Equal(CStr(Now.Month), form.ed_month0.Text)
            Assert.Equal("", form.ed_day0.Text)
            Assert.Equal(CStr(Now.Day), form.ed_day1.Text)
            Assert.Equal(CStr(Now.Hour), form.ed_hour1.Text)
            Assert.Equal("Received Data", form.lw_receive.Columns(0).Text)
        End Using
    End Sub

End Class
