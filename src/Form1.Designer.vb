<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.sb_status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ed_Port = New System.Windows.Forms.TextBox()
        Me.ed_IP = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bt_connect = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ed_day0 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ed_utcoffset = New System.Windows.Forms.TextBox()
        Me.ed_month0 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ed_year0 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ed_hour0 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ed_minute0 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ed_second0 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ed_day1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ed_month1 = New System.Windows.Forms.TextBox()
        Me.ed_second1 = New System.Windows.Forms.TextBox()
        Me.ed_year1 = New System.Windows.Forms.TextBox()
        Me.ed_minute1 = New System.Windows.Forms.TextBox()
        Me.ed_hour1 = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lw_receive = New System.Windows.Forms.ListView()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sb_status})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 557)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(758, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'sb_status
        '
        Me.sb_status.Name = "sb_status"
        Me.sb_status.Size = New System.Drawing.Size(74, 17)
        Me.sb_status.Text = "no connection"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ed_Port)
        Me.GroupBox1.Controls.Add(Me.ed_IP)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.bt_connect)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(288, 89)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Connection"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(125, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Port"
        '
        'ed_Port
        '
        Me.ed_Port.Location = New System.Drawing.Point(128, 36)
        Me.ed_Port.Name = "ed_Port"
        Me.ed_Port.Size = New System.Drawing.Size(71, 20)
        Me.ed_Port.TabIndex = 3
        Me.ed_Port.Text = "49153"
        '
        'ed_IP
        '
        Me.ed_IP.Location = New System.Drawing.Point(8, 36)
        Me.ed_IP.Name = "ed_IP"
        Me.ed_IP.Size = New System.Drawing.Size(114, 20)
        Me.ed_IP.TabIndex = 2
        Me.ed_IP.Text = "10.40.29.221"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "IP Address"
        '
        'bt_connect
        '
        Me.bt_connect.Location = New System.Drawing.Point(205, 34)
        Me.bt_connect.Name = "bt_connect"
        Me.bt_connect.Size = New System.Drawing.Size(75, 23)
        Me.bt_connect.TabIndex = 0
        Me.bt_connect.Text = "Connect"
        Me.bt_connect.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.ed_day0)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.ed_utcoffset)
        Me.GroupBox2.Controls.Add(Me.ed_month0)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.ed_year0)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.ed_hour0)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.ed_minute0)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.ed_second0)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.ed_day1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.ed_month1)
        Me.GroupBox2.Controls.Add(Me.ed_second1)
        Me.GroupBox2.Controls.Add(Me.ed_year1)
        Me.GroupBox2.Controls.Add(Me.ed_minute1)
        Me.GroupBox2.Controls.Add(Me.ed_hour1)
        Me.GroupBox2.Location = New System.Drawing.Point(306, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(437, 89)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Set Time"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(369, 17)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 13)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "UTC Offset"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 13)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Stop"
        '
        'ed_day0
        '
        Me.ed_day0.Location = New System.Drawing.Point(41, 31)
        Me.ed_day0.Name = "ed_day0"
        Me.ed_day0.Size = New System.Drawing.Size(44, 20)
        Me.ed_day0.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 34)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Start"
        '
        'ed_utcoffset
        '
        Me.ed_utcoffset.Location = New System.Drawing.Point(372, 31)
        Me.ed_utcoffset.Name = "ed_utcoffset"
        Me.ed_utcoffset.Size = New System.Drawing.Size(57, 20)
        Me.ed_utcoffset.TabIndex = 9
        '
        'ed_month0
        '
        Me.ed_month0.Location = New System.Drawing.Point(91, 31)
        Me.ed_month0.Name = "ed_month0"
        Me.ed_month0.Size = New System.Drawing.Size(44, 20)
        Me.ed_month0.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(304, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Second"
        '
        'ed_year0
        '
        Me.ed_year0.Location = New System.Drawing.Point(141, 31)
        Me.ed_year0.Name = "ed_year0"
        Me.ed_year0.Size = New System.Drawing.Size(44, 20)
        Me.ed_year0.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(254, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Minute"
        '
        'ed_hour0
        '
        Me.ed_hour0.Location = New System.Drawing.Point(207, 31)
        Me.ed_hour0.Name = "ed_hour0"
        Me.ed_hour0.Size = New System.Drawing.Size(44, 20)
        Me.ed_hour0.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(204, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Hour"
        '
        'ed_minute0
        '
        Me.ed_minute0.Location = New System.Drawing.Point(257, 31)
        Me.ed_minute0.Name = "ed_minute0"
        Me.ed_minute0.Size = New System.Drawing.Size(44, 20)
        Me.ed_minute0.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(138, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Year"
        '
        'ed_second0
        '
        Me.ed_second0.Location = New System.Drawing.Point(307, 31)
        Me.ed_second0.Name = "ed_second0"
        Me.ed_second0.Size = New System.Drawing.Size(44, 20)
        Me.ed_second0.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(88, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Month"
        '
        'ed_day1
        '
        Me.ed_day1.Location = New System.Drawing.Point(41, 61)
        Me.ed_day1.Name = "ed_day1"
        Me.ed_day1.Size = New System.Drawing.Size(44, 20)
        Me.ed_day1.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Day"
        '
        'ed_month1
        '
        Me.ed_month1.Location = New System.Drawing.Point(91, 61)
        Me.ed_month1.Name = "ed_month1"
        Me.ed_month1.Size = New System.Drawing.Size(44, 20)
        Me.ed_month1.TabIndex = 10
        '
        'ed_second1
        '
        Me.ed_second1.Location = New System.Drawing.Point(307, 61)
        Me.ed_second1.Name = "ed_second1"
        Me.ed_second1.Size = New System.Drawing.Size(44, 20)
        Me.ed_second1.TabIndex = 14
        '
        'ed_year1
        '
        Me.ed_year1.Location = New System.Drawing.Point(141, 61)
        Me.ed_year1.Name = "ed_year1"
        Me.ed_year1.Size = New System.Drawing.Size(44, 20)
        Me.ed_year1.TabIndex = 11
        '
        'ed_minute1
        '
        Me.ed_minute1.Location = New System.Drawing.Point(257, 61)
        Me.ed_minute1.Name = "ed_minute1"
        Me.ed_minute1.Size = New System.Drawing.Size(44, 20)
        Me.ed_minute1.TabIndex = 13
        '
        'ed_hour1
        '
        Me.ed_hour1.Location = New System.Drawing.Point(207, 61)
        Me.ed_hour1.Name = "ed_hour1"
        Me.ed_hour1.Size = New System.Drawing.Size(44, 20)
        Me.ed_hour1.TabIndex = 12
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 521)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(731, 23)
        Me.ProgressBar1.TabIndex = 3
        '
        'lw_receive
        '
        Me.lw_receive.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lw_receive.FullRowSelect = True
        Me.lw_receive.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lw_receive.HideSelection = False
        Me.lw_receive.Location = New System.Drawing.Point(12, 107)
        Me.lw_receive.Name = "lw_receive"
        Me.lw_receive.Size = New System.Drawing.Size(731, 408)
        Me.lw_receive.TabIndex = 4
        Me.lw_receive.UseCompatibleStateImageBehavior = False
        Me.lw_receive.View = System.Windows.Forms.View.Details
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(758, 579)
        Me.Controls.Add(Me.lw_receive)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.MinimumSize = New System.Drawing.Size(766, 613)
        Me.Name = "Form1"
        Me.Text = "Webio-Logger"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed_Port As System.Windows.Forms.TextBox
    Friend WithEvents ed_IP As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bt_connect As System.Windows.Forms.Button
    Friend WithEvents ed_day0 As System.Windows.Forms.TextBox
    Friend WithEvents ed_month0 As System.Windows.Forms.TextBox
    Friend WithEvents ed_year0 As System.Windows.Forms.TextBox
    Friend WithEvents ed_second0 As System.Windows.Forms.TextBox
    Friend WithEvents ed_minute0 As System.Windows.Forms.TextBox
    Friend WithEvents ed_hour0 As System.Windows.Forms.TextBox
    Friend WithEvents ed_second1 As System.Windows.Forms.TextBox
    Friend WithEvents ed_minute1 As System.Windows.Forms.TextBox
    Friend WithEvents ed_hour1 As System.Windows.Forms.TextBox
    Friend WithEvents ed_year1 As System.Windows.Forms.TextBox
    Friend WithEvents ed_month1 As System.Windows.Forms.TextBox
    Friend WithEvents ed_day1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ed_utcoffset As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lw_receive As System.Windows.Forms.ListView
    Friend WithEvents sb_status As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents Timer1 As System.Windows.Forms.Timer

End Class
