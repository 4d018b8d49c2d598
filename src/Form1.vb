Imports System.Net.Sockets
Imports System.Net

Public Class Form1

    Private TCP_Client As Socket        ' declared (global) the socket
    Private receiveBuffer(511) As Byte  ' declared (global) input buffer for socket
    Private lastReceive(511) As Byte    ' declared (global) storage area for last received structures
    Private receiveCount As Integer     ' bytes at the start of receiveBuffer that are not yet handled
    ''' <summary>
    ''' Seconds in the logger structures count from this date.
    ''' </summary>
    Private baseDate As DateTime = DateTime.Parse("1.1.70 00:00:00")

    Private Delegate Sub DelegateSub() ' define a delegate

    Private Sub bt_connect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_connect.Click

        '' connect button is pressed ...
        If (ed_IP.Text <> "") And (ed_Port.Text <> "") Then

            Try

                ' prepare end point with IP and Port
                Dim endPoint As IPEndPoint = New IPEndPoint(IPAddress.Parse(ed_IP.Text), Int32.Parse(ed_Port.Text))

                ' create scoket
                TCP_Client = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)

                ' disable connect button
                Me.Invoke(New DelegateSub(AddressOf connectdisable))

                ' begin connect the socket
                TCP_Client.BeginConnect(endPoint, AddressOf callback_connect, TCP_Client)


                ProgressBar1.Value = 0
                lw_receive.Items.Clear()

            Catch ex As Exception
                sb_status.Text = "Error while connecting!"
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Runs when BeginConnect completes, on the form thread. It sends the LoggerRequest, and
    ''' replies are handled by callback_receive.
    ''' </summary>
    Private Sub callback_connect(ByVal ar As IAsyncResult)
        ' the socket is successful connected (that means here is the communication)

        Try
            If Me.InvokeRequired Then
                Me.Invoke(New AsyncCallback(AddressOf callback_connect), ar)
                Exit Sub
            End If

            ' end of connecting (finish)
            TCP_Client.EndConnect(ar)

            sb_status.Text = "connected"

            Me.Invoke(New DelegateSub(AddressOf connectdisable))

            ' wait for the first data
            receiveCount = 0
            TCP_Client.BeginReceive(receiveBuffer, 0, 72, SocketFlags.None, AddressOf callback_receive, TCP_Client)

            Try

                Dim LoggerRequest As New structs.LoggerRequest

                LoggerRequest.Start_1 = 0                                               ' set Startbyte 1
                LoggerRequest.Start_2 = 0                                               ' set Startbyte 2
                ' 480 marks a LoggerRequest. Replies use 481 to 483, see evaluateResponse.
                LoggerRequest.StructType = 480                                          ' set Struct Type
                LoggerRequest.StructLength = 20                                         ' set Struct Length


                LoggerRequest.StartSecs = DateDiff("s", baseDate, DateTime.Parse(ed_day0.Text & "." & ed_month0.Text & "." & ed_year0.Text & " " & ed_hour0.Text & ":" & ed_minute0.Text & ":" & ed_second0.Text, Globalization.CultureInfo.GetCultureInfo("de-DE"))) - (Val(ed_utcoffset.Text) * 3600)
                Dim startTime As New DateTime(CType(ed_year0.Text, Integer), CType(ed_month0.Text, Integer), CType(ed_day0.Text, Integer), CType(ed_hour0.Text, Integer), CType(ed_minute0.Text, Integer), CType(ed_second0.Text, Integer))
                Dim stopTime As New DateTime(CType(ed_year1.Text, Integer), CType(ed_month1.Text, Integer), CType(ed_day1.Text, Integer), CType(ed_hour1.Text, Integer), CType(ed_minute1.Text, Integer), CType(ed_second1.Text, Integer))

                ' The entered local time as seconds since baseDate, minus the UTC offset in hours.
                ' Example: 1.1.1970 03:00:00 with offset 2 gives 10800 - 7200 = 3600. A negative
                ' result makes the UInt32 conversion throw, which ends in "Error while
                ' LoggerRequest".
                LoggerRequest.StartSecs = CType(startTime.Subtract(baseDate).TotalSeconds - (Int32.Parse(ed_utcoffset.Text) * 3600), UInt32)
                LoggerRequest.StopSecs = CType(stopTime.Subtract(baseDate).TotalSeconds - (Int32.Parse(ed_utcoffset.Text) * 3600), UInt32)


                ' This DateDiff value replaces the StopSecs set above and is the one sent.
                LoggerRequest.StopSecs = DateDiff("s", baseDate, DateTime.Parse(ed_day1.Text & "." & ed_month1.Text & "." & ed_year1.Text & " " & ed_hour1.Text & ":" & ed_minute1.Text & ":" & ed_second1.Text, Globalization.CultureInfo.GetCultureInfo("de-DE"))) - (Val(ed_utcoffset.Text) * 3600)
                LoggerRequest.StartMSecs = 0                                            ' set start millisecond
                LoggerRequest.StopMSecs = 0                                             ' set stop  millisecond

                Dim send() As Byte = ByteConvert.ToBytes(LoggerRequest, GetType(structs.LoggerRequest))  ' convert to byte array

                TCP_Client.Send(send, send.Length, SocketFlags.None)     ' send to the logger
                ProgressBar1.Value = 0

            Catch ex As Exception
                closeConnection()
                sb_status.Text = "Error while LoggerRequest"
            End Try

        Catch ex As Exception
            closeConnection()
            sb_status.Text = "Error while connecting!"
        End Try

    End Sub

    ''' <summary>
    ''' Runs for each completed receive, on the form thread. It hands each whole structure to
    ''' evaluateResponse, then posts the next receive.
    ''' </summary>
    Private Sub callback_receive(ByVal ar As IAsyncResult)
        ' data in the buffer (we handle that data)

        Dim state As Integer = 0

        Try
            If Me.InvokeRequired Then
                Me.Invoke(New AsyncCallback(AddressOf callback_receive), ar)
                Exit Sub
            End If
            If (Not (TCP_Client Is Nothing)) Then
                If (TCP_Client.Connected) Then
                    ' finishing receiving 
                    state = TCP_Client.EndReceive(ar)
                    receiveCount += state
                    ' A read may hold part of a structure or several. Each whole structure, as long
                    ' as the StructLength in its header (8 bytes at least), is copied to
                    ' lastReceive, which evaluateResponse reads; the rest moves to the start of
                    ' receiveBuffer, and the next BeginReceive adds to it.
                    Dim length As Integer = Math.Max(8, BitConverter.ToUInt16(receiveBuffer, 6))
                    While receiveCount >= length
                        Array.Clear(lastReceive, 0, lastReceive.Length)
                        Array.Copy(receiveBuffer, lastReceive, length)
                        receiveCount -= length
                        Array.Copy(receiveBuffer, length, receiveBuffer, 0, receiveCount)

                        Me.Invoke(New DelegateSub(AddressOf evaluateResponse))
                        length = Math.Max(8, BitConverter.ToUInt16(receiveBuffer, 6))
                    End While

                    ' begin receiving, unless the logger has closed the connection
                    If (state > 0) Then
                        TCP_Client.BeginReceive(receiveBuffer, receiveCount, 72, SocketFlags.None, AddressOf callback_receive, TCP_Client)
                    End If
                End If
            End If


        Catch ex As Exception
            closeConnection()
            sb_status.Text = "Error while receiving!"
        End Try
        ' state stays 0 when no bytes arrived, when the receive failed or when the socket was
        ' already gone. In each case the connection is closed.
        If (state = 0) Then
            ' connection is aborted
            closeConnection()
        End If

    End Sub

    Private Sub closeConnection()
        Try
            ' no timeout once the connection is closed
            Timer1.Enabled = False
            If (Not (TCP_Client Is Nothing)) Then
                If (TCP_Client.Connected) Then
                    ' prevent errors on stopping socket
                    TCP_Client.Shutdown(SocketShutdown.Both)
                End If
                TCP_Client.Close()
                ' callback_receive checks for Nothing before touching it.
                TCP_Client = Nothing
            End If

            sb_status.Text = "no connection"
            ' closeConnection is also called from socket callbacks, so the button is re-enabled
            ' through Invoke.
            Me.Invoke(New DelegateSub(AddressOf connectenable))

        Catch ex As Exception
            sb_status.Text = "Error while disconnecting!"
        End Try
    End Sub

    Private Sub connectdisable()
        bt_connect.Enabled = False
    End Sub

    Private Sub connectenable()
        bt_connect.Enabled = True
    End Sub

    ''' <summary>
    ''' Handles one received structure on the form thread and sends the next message of the
    ''' exchange.
    ''' </summary>
    Private Sub evaluateResponse()
        Dim req As New structs.LoggerDataRequest
        Dim send As Byte()
        ' The timer stops while a structure is handled and restarts at the end. With its 1000 ms
        ' interval, the connection closes after about a second with no new structure.
        Timer1.Enabled = False
        ' receiving data
        Select Case (BitConverter.ToInt16(lastReceive, 4) - 481)
            Case 0 ' LoggerCheck
                ' Request to the webio-logger, then send back
                Dim loggercheck As structs.LoggerCheck = ByteConvert.ToStruct(lastReceive, GetType(structs.LoggerCheck))
                lw_receive.Items.Add("-> receive LoggerCheck")
                lw_receive.Items.Add("LoggerState=" & Str(loggercheck.LoggerState))
                lw_receive.Items.Add("MemorySize=" & Str(loggercheck.MemorySize))
                lw_receive.Items.Add("MemoryProgress=" & Str(loggercheck.MemoryProgress))
                ' Until LoggerState reaches 4, the received LoggerCheck is sent straight back. At
                ' 4 the LoggerDataRequest (type 482) is sent instead.
                If (loggercheck.LoggerState <> 4) Then
                    lw_receive.Items.Add("")
                    lw_receive.Items.Add("<- send LoggerCheck")
                    sb_status.Text = "Checking Logger Memory"
                    If (loggercheck.LoggerState > 2) Then

                        ' Maximum is set before Value so that a larger progress value stays inside
                        ' the bar's range.
                        ProgressBar1.Maximum = loggercheck.MemorySize
                        ProgressBar1.Value = loggercheck.MemoryProgress
                    End If
                    send = ByteConvert.ToBytes(loggercheck, GetType(structs.LoggerCheck))
                    TCP_Client.Send(send, send.Length, SocketFlags.None)
                Else
                    req.Start_1 = 0                        ' set Startbyte 1
                    req.Start_2 = 0                        ' set Startbyte 2
                    req.StructType = 482                   ' set Struct Type
                    req.StructLength = 8                   ' set Struct Length

                    send = ByteConvert.ToBytes(req, GetType(structs.LoggerDataRequest))
                    TCP_Client.Send(send, send.Length, SocketFlags.None)
                    lw_receive.Items.Add("")
                    lw_receive.Items.Add("<- send LoggerDataRequest")
                End If

            Case 1 ' LoggerDataSet
                Dim dataset As structs.LoggerDataSet = ByteConvert.ToStruct(lastReceive, GetType(structs.LoggerDataSet))
                sb_status.Text = "Loading Datasets from Logger"
                ' Maximum before Value, as in the LoggerCheck case.
                ProgressBar1.Maximum = dataset.MaxCount
                ProgressBar1.Value = dataset.ProcessCount

                lw_receive.Items.Add("-> receive LoggerDataSet")
                lw_receive.Items.Add("MaxCount=" & Str(dataset.MaxCount))
                lw_receive.Items.Add("ProcessCount=" & Str(dataset.ProcessCount))
                ' Adds the offset back to show the logger time as local time. Example: TimeSecs
                ' 3600 with offset 2 shows 1.1.1970 03:00:00.
                Dim timespan As New TimeSpan(0, 0, 0, dataset.TimeSecs + (3600 * Int32.Parse(ed_utcoffset.Text)), 0)
                lw_receive.Items.Add("Time=" & (baseDate.Add(timespan).ToString))
                lw_receive.Items.Add("TimeMSecs=" & Str(dataset.TimeMSecs))
                lw_receive.Items.Add("InputState=" & Hex(dataset.InputState))
                lw_receive.Items.Add("OutputState=" & Hex(dataset.OutputState))
                lw_receive.Items.Add("Alarms=" & Hex(dataset.Alarms))
                lw_receive.Items.Add("CounterValue0=" & Str(dataset.CounterValue(0)))
                lw_receive.Items.Add("CounterValue1=" & Str(dataset.CounterValue(1)))
                lw_receive.Items.Add("CounterValue2=" & Str(dataset.CounterValue(2)))
                lw_receive.Items.Add("CounterValue3=" & Str(dataset.CounterValue(3)))
                lw_receive.Items.Add("CounterValue4=" & Str(dataset.CounterValue(4)))
                lw_receive.Items.Add("CounterValue5=" & Str(dataset.CounterValue(5)))

                lw_receive.Items.Add("ErrorCounter0=" & Str(dataset.CounterError(0)))
                lw_receive.Items.Add("ErrorCounter1=" & Str(dataset.CounterError(1)))
                lw_receive.Items.Add("ErrorCounter2=" & Str(dataset.CounterError(2)))

            Case 2 ' LoggerNoAccess
                Dim lna As structs.LoggerNoAccess = ByteConvert.ToStruct(lastReceive, GetType(structs.LoggerNoAccess))
                sb_status.Text = "Access Denied"
                lw_receive.Items.Add("-> receive LoggerNoAccess")
                lw_receive.Items.Add("LoggerState=" & Str(lna.LoggerState))
        End Select
        lw_receive.Items.Add("")
        lw_receive.Items(lw_receive.Items.Count - 1).EnsureVisible()
        Timer1.Enabled = True
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Start day, hour, minute, second and the UTC offset stay empty. If they are not filled
        ' in, the integer conversions in callback_connect throw and no request is sent.
        ed_year0.Text = Now.Year
        ed_month0.Text = Now.Month
        ed_year1.Text = Now.Year
        ed_month1.Text = Now.Month
        ed_day1.Text = Now.Day
        ed_hour1.Text = Now.Hour
        ed_minute1.Text = Now.Minute
        ed_second1.Text = Now.Second
        lw_receive.Columns.Add("Received Data", lw_receive.Width - 10, HorizontalAlignment.Left)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        ' Fills the bar on timeout.
        ProgressBar1.Value = ProgressBar1.Maximum
        sb_status.Text = "Timeout - Connection closed"
        bt_connect.Enabled = True
        closeConnection()
    End Sub

End Class
