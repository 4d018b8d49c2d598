''' <summary>
''' Drives Form1 as the program shows it. Mono's Windows Forms takes one form at a time, so
''' these tests share one collection and never run in parallel.
''' </summary>
<Collection("Form1")>
Public Class FormTests

    ''' <summary>Shows a new Form1 that throws on control access off its thread, as under a debugger.</summary>
    Private Shared Function ShowForm(Optional ByVal port As Integer = 0) As Form1
        ' With this check on, touching a control off its own thread throws, so a test fails if
        ' Form1 updates its list or status from another thread.
        Control.CheckForIllegalCrossThreadCalls = True
        Dim form As New Form1
        form.Show()
        Application.DoEvents()
        form.ed_IP.Text = "127.0.0.1"
        ' The default port 0 is only for tests that never press connect.
        form.ed_Port.Text = CStr(port)
        Return form
    End Function

    ''' <summary>Pumps the form's messages until condition holds, for 20 seconds at most.</summary>
    Public Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
        ' The test runs on the form's thread, so DoEvents keeps the form handling its events while
        ' waiting. Once 20 seconds pass, Assert.True fails the test with "timed out".
        Dim deadline As DateTime = DateTime.Now.AddSeconds(20)
        While Not condition()
            Assert.True(DateTime.Now < deadline, "timed out")
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Local 10:00:00 to 12:00:00 on 15.12.2026 at UTC offset 1: the sample log's data sets of
    ''' 09:00, 10:00 and 11:00 UTC.
    ''' </summary>
    Private Shared Sub EnterRange(ByVal form As Form1)
        form.ed_day0.Text = "15" : form.ed_month0.Text = "12" : form.ed_year0.Text = "2026"
        form.ed_hour0.Text = "10" : form.ed_minute0.Text = "0" : form.ed_second0.Text = "0"
        form.ed_day1.Text = "15" : form.ed_month1.Text = "12" : form.ed_year1.Text = "2026"
        form.ed_hour1.Text = "12" : form.ed_minute1.Text = "0" : form.ed_second1.Text = "0"
        form.ed_utcoffset.Text = "1"
    End Sub

    Private Shared Function Lines(ByVal form As Form1) As List(Of String)
        ' The text of each list item, in list order, for Contains and sequence checks.
        Return form.lw_receive.Items.Cast(Of ListViewItem).Select(Function(item) item.Text).ToList()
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

    ''' <summary>
    ''' Also where the culture reads the month first, and where each structure arrives in two
    ''' pieces.
    ''' </summary>
    <Theory>
    <InlineData("de-DE", "")>
    <InlineData("en-US", "")>
    <InlineData("de-DE", "--split")>
    Public Sub ConnectListsTheDataSetsOfTheRangeInLocalTime(ByVal culture As String, ByVal options As String)
        Dim formerCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(culture)
        ' DefaultThreadCurrentCulture is set too, so threads started later use the same culture;
        ' the Finally block resets it to Nothing.
        Globalization.CultureInfo.DefaultThreadCurrentCulture = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Using standIn As New StandIn(options), form As Form1 = ShowForm(standIn.Port)
                EnterRange(form)
                form.bt_connect.PerformClick()
                ' The connect button turns enabled again only once the exchange is over.
                WaitFor(Function() form.bt_connect.Enabled)

                Dim received As List(Of String) = Lines(form)
                Assert.Contains("-> receive LoggerCheck", received)
                Assert.Contains("<- send LoggerDataRequest", received)
                ' ToString formats in the current culture, so the expected strings differ between
                ' de-DE and en-US. The data sets at 09:00, 10:00 and 11:00 UTC read 10, 11 and 12
                ' o'clock at offset 1, and sequence equality also checks their order and count.
                Assert.Equal({10, 11, 12}.Select(Function(hour) "Time=" & New DateTime(2026, 12, 15, hour, 0, 0).ToString()),
                             received.Where(Function(line) line.StartsWith("Time=")))
                Assert.Contains("InputState=F", received)
                Assert.Contains("CounterValue0= 40", received)
                Assert.Contains("ErrorCounter0= 1", received)
                Assert.Equal(3, form.ProgressBar1.Maximum)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = formerCulture
            Globalization.CultureInfo.DefaultThreadCurrentCulture = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub LockedLoggerShowsAccessDenied()
        Using standIn As New StandIn("--no-access"), form As Form1 = ShowForm(standIn.Port)
            EnterRange(form)
            form.bt_connect.PerformClick()
            WaitFor(Function() Lines(form).Contains("-> receive LoggerNoAccess"))

            Assert.Equal("Access Denied", form.sb_status.Text)
            Assert.Contains("LoggerState= 0", Lines(form))
            ' Waiting for the button keeps the form from being disposed mid-exchange.
            WaitFor(Function() form.bt_connect.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub EmptyStartDaySendsNoRequest()
        Using standIn As New StandIn(""), form As Form1 = ShowForm(standIn.Port)
            EnterRange(form)
            form.ed_day0.Text = ""
            form.bt_connect.PerformClick()
            WaitFor(Function() form.bt_connect.Enabled AndAlso standIn.Printed("connection closed"))

            Assert.False(standIn.Printed("LoggerRequest"))
        End Using
    End Sub

End Class
