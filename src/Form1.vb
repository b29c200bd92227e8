''' <summary>
''' Keeps up to three configured programs running only while the machine holds an IPv4 address whose
''' first octet matches a configured value, and closes them when it does not. Settings come from a
''' fifteen-line ini file beside the executable: Form1_Load reads them into fields and controls, and
''' the save button writes them back, so the options panel edits only the controls until saved. Each
''' Timer1 tick lists the local addresses and then takes one of two branches. When an address
''' matches, it starts each auto-enabled program that is not running; when none matches, it moves
''' each controlled program one step through a timed soft close that ends in a kill. Write_Status
''' puts time-stamped lines at the top of a log box and skips immediate repeats, and auto-dial
''' either dials at load or waits for Timer2 to dial.
''' </summary>
Public Class Form1

    Const ERROR_SUCCESS As Integer = 0
    Const ERROR_INVALID_PARAMETER As Integer = 135

    ''' <summary>
    ''' Process names without extension, derived from path1..path3 by exe_name_aus_pfad1..3; status
    ''' checks and shutdowns find the program by comparing these with each running process name.
    ''' </summary>
    Dim appl_name1 As String
    Dim appl_name2 As String
    Dim appl_name3 As String

    ''' <summary>
    ''' Set by anwendungs_status1..3 on each check: True when any running process carries the
    ''' derived name.
    ''' </summary>
    Dim anwendung1_laeuft As Boolean
    Dim anwendung2_laeuft As Boolean
    Dim anwendung3_laeuft As Boolean

    ''' <summary>
    ''' Whether an address matched on the previous tick. Together with the anwendungN_laeuft_alt
    ''' fields it tells a program closed by someone while the address held apart from one that
    ''' simply has not been started yet.
    ''' </summary>
    Dim vpn_zustand_alt As Boolean
    Dim vpn_zustand_neu As Boolean

    ''' <summary>
    ''' Running state seen on the last tick whose auto branch ran for that program. It is not
    ''' updated while the address is missing, so it keeps its connected-time value across an outage.
    ''' </summary>
    Dim anwendung1_laeuft_alt As Boolean
    Dim anwendung2_laeuft_alt As Boolean
    Dim anwendung3_laeuft_alt As Boolean

    ''' <summary>
    ''' Latch set when a program disappears between two connected ticks; anwendungs_status1..3 clear
    ''' it as soon as the program is seen running again, for example after a manual start with its
    ''' icon button.
    ''' </summary>
    Dim do_not_restart_appl1 = False
    Dim do_not_restart_appl2 = False
    Dim do_not_restart_appl3 = False


    Dim Status As String
    ''' <summary>
    ''' Last message passed to Write_Status. A message equal to it is not logged again, so a line
    ''' such as "VPN ok" sent on every tick appears once until a different message comes between.
    ''' </summary>
    Dim old_Status As String
    'Next variables are used for connection via wininet.dll
    Dim mlConnection As Integer
    'IP actual read
    Dim IP1_left As String
    ''' <summary>
    ''' IP1_left..IP3_left hold the text before the first dot of the first, second and third IPv4
    ''' address found on the current tick, or "no ip" when fewer addresses were found.
    ''' </summary>
    Dim IP2_left As String
    Dim IP3_left As String

    'Const Form Height for big and small form
    Const hoehe_zugeklappt As Integer = 213
    ''' <summary>
    ''' Form1_Load, Button8 and Button9 switch Height between these two values to hide or show the
    ''' options area.
    ''' </summary>
    Const hoehe_aufgeklappt As Integer = 348

    'Settings read from inifile
    Dim path1 As String
    Dim path2 As String
    Dim path3 As String
    ''' <summary>
    ''' Text compared with each IPn_left, so it must equal the first octet exactly as text: "83"
    ''' matches an address beginning "83." but "083" would not.
    ''' </summary>
    Dim vpn_ip As String
    ''' <summary>
    ''' Milliseconds of soft closing allowed per program before shutdown1..3 kill it.
    ''' </summary>
    Dim softshutdowntime1 As Integer
    Dim softshutdowntime2 As Integer
    Dim softshutdowntime3 As Integer
    ''' <summary>
    ''' control flags: the program is closed when no address matches, and shown with an icon button.
    ''' </summary>
    Dim control1 As Boolean
    Dim control2 As Boolean
    Dim control3 As Boolean
    ''' <summary>
    ''' auto flags: the program is started when an address matches; the checkboxes only allow these
    ''' together with control.
    ''' </summary>
    Dim auto1 As Boolean
    Dim auto2 As Boolean
    Dim auto3 As Boolean
    Dim paranoia As Boolean
    Dim auto_dial As Boolean

    ''' <summary>
    ''' Shared by the ini reader and the save button; each use opens, writes or reads, and closes
    ''' within the same method.
    ''' </summary>
    Dim objStreamReader As IO.StreamReader
    Dim objStreamWriter As IO.StreamWriter

    'Variables for hourly status of vpnetmon
    Dim new_hour As Integer
    ''' <summary>
    ''' Hour of day seen on the previous tick; Form1_Load seeds it, so the first hourly line appears
    ''' at the next hour boundary rather than at start.
    ''' </summary>
    Dim old_hour As Integer

    'Variables for softshutdown timing
    Dim try_softshutdown_time1 As Integer
    ''' <summary>
    ''' Milliseconds already spent soft-closing each program. Each shutdown step adds
    ''' Timer1.Interval, and the counter returns to 0 once the program is gone or killed.
    ''' Form1_close sets it past the limit to force an immediate kill.
    ''' </summary>
    Dim try_softshutdown_time2 As Integer
    Dim try_softshutdown_time3 As Integer


    'Declares for sm Message
    Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Long
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Long, ByVal wMsg As Long, ByVal wParam As Long, ByVal lParam As Long) As Long


    Private Enum Flags
        INTERNET_CONNECTION_MODEM = 1
        INTERNET_CONNECTION_LAN = 2
        INTERNET_CONNECTION_PROXY = 4
        INTERNET_RAS_INSTALLED = 16
    End Enum

    ''' <summary>
    ''' Passed as dwFlags to InternetDial. Button2 uses FORCE_PROMPT so the user sees the dial
    ''' dialog; autodial_vpn uses UNATTENDED so no dialog is shown.
    ''' </summary>
    Private Enum DialUpOptions
        INTERNET_DIAL_UNATTENDED = 32768
        INTERNET_DIAL_SHOW_OFFLINE = 16384
        INTERNET_DIAL_FORCE_PROMPT = 8192
    End Enum
    'FUunctin for dialing up dsl connection
    Private Declare Function InternetGetConnectedState Lib "wininet.dll" (ByRef lpdwFlags As Integer, ByVal dwReserved As Integer) As Boolean
    ''' <summary>
    ''' InternetDial returns 0 (ERROR_SUCCESS) on success and writes the connection handle into
    ''' lpdwConnection, here mlConnection.
    ''' </summary>
    Private Declare Function InternetDial Lib "Wininet.dll" (ByVal hwndParent As IntPtr, ByVal lpszConnectoid As String, ByVal dwFlags As Integer, ByRef lpdwConnection As Integer, ByVal dwReserved As Integer) As Integer
    Private Declare Function InternetHangUp Lib "Wininet.dll" (ByVal lpdwConnection As Integer, ByVal dwReserved As Integer) As Integer
    ''' <summary>
    ''' Milliseconds since the system started; Form1_Load compares it with Timer2.Interval to tell a
    ''' fresh boot from a later start.
    ''' </summary>
    Private Declare Function GetTickCount Lib "kernel32.dll" () As UInteger

    ''' <summary>
    ''' Manual dial of the phonebook entry named "My Connection", with a forced prompt; the result
    ''' becomes one status line.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'Diese Function startet die Einwahl
        Dim strConnectoid = "My Connection"
        Dim errCode As Integer
        errCode = InternetDial(Me.Handle, strConnectoid, DialUpOptions.INTERNET_DIAL_FORCE_PROMPT, mlConnection, 0)
        If errCode = ERROR_SUCCESS Then
            Write_Status("Dial Up ok... " & Chr(9))
        Else
            Write_Status("Dial Up failed... " & Chr(9))
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Because Write_Status drops repeats, a second click with no other message in between logs
        ' nothing.
        Write_Status("Status Test... " & Chr(9))
    End Sub

    ''' <summary>
    ''' Newest entries go on top. The text is rebuilt by prepending, then the box scrolls to the
    ''' caret. old_Status is updated even when nothing is written, which is what keeps a repeated
    ''' message suppressed.
    ''' </summary>
    Private Sub Write_Status(ByVal Status As String)
        If Status <> old_Status Then
            ' Chr(9) is a tab before the time and Chr(13) a carriage return ending each entry;
            ' TimeString is the current time of day.
            RichTextBox1.Text = Status & Chr(9) & "(" & TimeString & ")" & Chr(13) & RichTextBox1.Text
            RichTextBox1.ScrollToCaret()
        End If
        old_Status = Status
    End Sub

    ''' <summary>
    ''' Runs every Timer1.Interval milliseconds, 500 or 100 depending on CheckBox7. It resolves the
    ''' machine's own name to its addresses, shows up to three IPv4 addresses, colours the matching
    ''' ones, and then runs either the start branch or the shutdown branch.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'Bestimmt die eigene IP aus dem Hostnamen.
        Dim Iphe As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(System.Environment.MachineName)
        ' GetHostEntry on the machine name returns the local addresses, IPv6 and IPv4 alike, in
        ' the order the resolver gives them.
        Dim IPAddr() As System.Net.IPAddress = Iphe.AddressList

        'write hourly time message to status
        new_hour = DateTime.Now.Hour
        ' A change of hour between ticks writes one hourly line; the same hour on later ticks
        ' writes nothing.
        If new_hour <> old_hour Then
            old_hour = new_hour
            Write_Status("hourly status:... " & Chr(9))
        End If

        Dim i As Integer
        Dim count As Integer
        Dim gefundeneIP As String
        Dim ende As Integer
        ende = IPAddr.Length
        'Main VPN control starts here
        count = 0
        ' The boxes and prefixes are reset on every tick, so an address that has gone away shows
        ' "not connected" on the next tick.
        TextBox1.Text = IPAddr(0).ToString
        TextBox1.Text = "not connected"
        TextBox2.Text = "not connected"
        TextBox3.Text = "not connected"
        IP1_left = "no ip"
        IP2_left = "no ip"
        IP3_left = "no ip"


        'read out actual ipv4 addresses
        For i = 0 To ende - 1
            gefundeneIP = IPAddr(i).ToString
            If gefundeneIP.IndexOf(".") > 0 Then
                count = count + 1
                If count = 1 Then
                    TextBox1.Text = gefundeneIP
                    IP1_left = TextBox1.Text.Substring(0, TextBox1.Text.IndexOf("."))
                End If
                If count = 2 Then
                    TextBox2.Text = gefundeneIP
                    IP2_left = TextBox2.Text.Substring(0, TextBox2.Text.IndexOf("."))
                End If
                If count = 3 Then
                    TextBox3.Text = gefundeneIP
                    IP3_left = TextBox3.Text.Substring(0, TextBox3.Text.IndexOf("."))
                End If
            End If
        Next

        ' A matching address is shown in lime and the others in black, recomputed on every tick.
        If IP1_left = vpn_ip Then
            TextBox1.ForeColor = Color.Lime
        Else
            TextBox1.ForeColor = Color.Black
        End If
        If IP2_left = vpn_ip Then
            TextBox2.ForeColor = Color.Lime
        Else
            TextBox2.ForeColor = Color.Black
        End If
        If IP3_left = vpn_ip Then
            TextBox3.ForeColor = Color.Lime
        Else
            TextBox3.ForeColor = Color.Black
        End If

        'both control status "modi" use softshutdown-cycle with a control cycle of 500 ms
        'paranoia status starta with a cycle of 100ms for 2 seconds, which is close enough
        If IP1_left = vpn_ip Or IP2_left = vpn_ip Or IP3_left = vpn_ip Then

            ' Reached when any of the three prefixes equals vpn_ip. The progress bar steps by 7
            ' and wraps to 0 once the next step would pass 100 (0, 7, …, 98, then 0), so it shows
            ' that ticks are running.
            Write_Status("VPN ok, IP: " & vpn_ip & ". ... " & Chr(9))
            'Standardtimer, so 500 cycle for "Pulsbalken" (the advancement part)
            If ProgressBar1.Value + 7 > 100 Then ProgressBar1.Value = 0 Else ProgressBar1.Value = ProgressBar1.Value + 7

            'Make sure, Application is restartet only ones, even if control a is not clicked by user
            'Quit "Do not restart Application part"
            ' if control status of this application is inactive
            If auto1 = True Then
                ' Refreshes anwendung1_laeuft, and clears the latch if the program is running.
                anwendungs_status1()

                If anwendung1_laeuft = False Then
                    ' The shutdown branch runs only when no address matches. So a program that ran
                    ' on the previous connected tick and is gone now was closed from outside, and
                    ' it is latched against restart. On the first tick after start, or after an
                    ' outage, vpn_zustand_alt is False, so no latch is set and the program is
                    ' started.
                    If anwendung1_laeuft_alt = True And vpn_zustand_alt = True Then
                        Write_Status("Appl.1 closed externally...")
                        Write_Status("Appl.1 will not be restartet...")
                        'Nur wenn Anwendung nicht extern gestoppt wird, dann neu starten.
                        do_not_restart_appl1 = True
                    End If
                    If Not do_not_restart_appl1 Then
                        appl1_starten()
                    End If
                End If
                ' Remembered for the next tick's external-close check.
                anwendung1_laeuft_alt = anwendung1_laeuft
            End If

            If auto2 = True Then
                ' Same logic as program 1, with program 2's own flags and latch.
                anwendungs_status2()

                If anwendung2_laeuft = False Then
                    If anwendung2_laeuft_alt = True And vpn_zustand_alt = True Then
                        Write_Status("Appl.2 closed externally...")
                        Write_Status("Appl.2 will not be restartet...")
                        'Nur wenn Anwendung nicht extern gestoppt wird, dann neu starten.
                        do_not_restart_appl2 = True
                    End If
                    If Not do_not_restart_appl2 Then
                        appl2_starten()
                    End If
                End If
                anwendung2_laeuft_alt = anwendung2_laeuft
            End If

            If auto3 = True Then
                ' Same logic as program 1, with program 3's own flags and latch.
                anwendungs_status3()

                If anwendung3_laeuft = False Then
                    If anwendung3_laeuft_alt = True And vpn_zustand_alt = True Then
                        Write_Status("Appl.3 closed externally...")
                        Write_Status("Appl.3 will not be restartet...")
                        'Nur wenn Anwendung nicht extern gestoppt wird, dann neu starten.
                        do_not_restart_appl3 = True
                    End If
                    If Not do_not_restart_appl3 Then
                        appl3_starten()
                    End If
                End If

                anwendung3_laeuft_alt = anwendung3_laeuft
            End If

            ' Lets the next tick know the address was present, which is what arms the
            ' external-close check.
            vpn_zustand_alt = True ' VPN ist OK


        Else
            ' No address matched. Each controlled program, whether or not auto is set, advances
            ' one soft-close step, so a full shutdown takes several ticks.
            Write_Status("VPN down... " & Chr(9))
            'Starten der SoftShutdowns wenn die Anwendung über automatic gewählt wurde
            If control1 = True Then shutdown1(appl_name1)
            If control2 = True Then shutdown2(appl_name2)
            If control3 = True Then shutdown3(appl_name3)

            ' Because this is False, the first connected tick after an outage restarts programs
            ' instead of latching them.
            vpn_zustand_alt = False
        End If
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MessageBox.Show("VPNetMon W7 2012" & Chr(13) & "2011 by Example Author" & Chr(13) & "http://vpnetmon.example", "About VPNetMon")
    End Sub

    'INI-hier auslesen'''''''''''''''''''''''''''''''''''''''''''
    Private Sub vpnetmon_ini_auslesen()
        'Ausführung von ini datei

        'Liest ini wenn vorhanden aus
        If IO.File.Exists(Application.StartupPath & "\vpnetmon.ini") Then
            ' The file is read as fifteen lines in fixed order: three paths, three control flags,
            ' three auto flags, paranoia, auto-dial, the first-octet text, and three soft-close
            ' times in ms. CBool accepts both the "0" default lines and the "True"/"False" lines
            ' the save button writes.
            objStreamReader = New IO.StreamReader(Application.StartupPath & "\vpnetmon.ini")
            path1 = objStreamReader.ReadLine
            path2 = objStreamReader.ReadLine
            path3 = objStreamReader.ReadLine
            control1 = CBool(objStreamReader.ReadLine)
            control2 = CBool(objStreamReader.ReadLine)
            control3 = CBool(objStreamReader.ReadLine)
            auto1 = CBool(objStreamReader.ReadLine)
            auto2 = CBool(objStreamReader.ReadLine)
            auto3 = CBool(objStreamReader.ReadLine)
            paranoia = CBool(objStreamReader.ReadLine)
            auto_dial = CBool(objStreamReader.ReadLine)
            vpn_ip = objStreamReader.ReadLine
            ' The line is converted to Integer implicitly; a missing or non-numeric line throws
            ' here.
            softshutdowntime1 = objStreamReader.ReadLine
            softshutdowntime2 = objStreamReader.ReadLine
            softshutdowntime3 = objStreamReader.ReadLine
            objStreamReader.Close()
            Console.ReadLine()
        Else
            ' With no file, defaults are written and the same values assigned; the flags are
            ' written as 0, which reads back as False.
            objStreamWriter = New IO.StreamWriter(Application.StartupPath & "\vpnetmon.ini")
            objStreamWriter.WriteLine("C:\Programme\Opera\Opera.exe")
            objStreamWriter.WriteLine("C:\Programme\Opera\Opera.exe")
            objStreamWriter.WriteLine("C:\Programme\Opera\Opera.exe")
            objStreamWriter.WriteLine(0)
            objStreamWriter.WriteLine(0)
            objStreamWriter.WriteLine(0)
            objStreamWriter.WriteLine(0)
            objStreamWriter.WriteLine(0)
            objStreamWriter.WriteLine(0)
            objStreamWriter.WriteLine(0)
            objStreamWriter.WriteLine(0)
            objStreamWriter.WriteLine("83")
            objStreamWriter.WriteLine("1000")
            objStreamWriter.WriteLine("1000")
            objStreamWriter.WriteLine("1000")
            objStreamWriter.Close()
            path1 = "C:\Programme\Opera\Opera.exe"
            path2 = "C:\Programme\Opera\Opera.exe"
            path3 = "C:\Programme\Opera\Opera.exe"

            control1 = 0
            control2 = 0
            control3 = 0
            auto1 = 0
            auto2 = 0
            auto3 = 0
            paranoia = 0
            auto_dial = 0
            vpn_ip = "83"
            softshutdowntime1 = 1000
            softshutdowntime2 = 1000
            softshutdowntime3 = 1000
        End If

        'Calculate Appications Namens for final Kill:
        exe_name_aus_pfad1()
        ' Names must be derived after the paths are set, since status checks and shutdowns look
        ' programs up by these names.
        exe_name_aus_pfad2()
        exe_name_aus_pfad3()
        'Setup Textboxes AND Checkboxes
        TextBox4.Text = path1
        TextBox4.SelectAll() 'Readonly Textboxen in Checkbox markieren
        TextBox5.Text = path2
        TextBox5.SelectAll() 'Readonly Textboxen in Checkbox markieren
        TextBox6.Text = path3
        TextBox6.SelectAll() 'Readonly Textboxen in Checkbox markieren

        ' Saved flags are restored only when the program file exists. Otherwise control and auto
        ' are switched off in the fields and checkboxes, though the ini file keeps its lines.
        If IO.File.Exists(TextBox4.Text) Then
            CheckBox1.Checked = control1
            CheckBox4.Checked = auto1
            'Pic Button for Icon if Control is ON
            If control1 Then
                Button4.Enabled = True
                Button4.Image = GetIconAsImageFromFile(path1, 24, 24)
                Button4.Text = ""
            End If
        Else
            CheckBox1.Checked = False
            control1 = False
            CheckBox4.Checked = False
            auto1 = False
        End If

        If IO.File.Exists(TextBox5.Text) Then
            CheckBox2.Checked = control2
            CheckBox5.Checked = auto2
            If control2 Then
                Button12.Enabled = True
                Button12.Image = GetIconAsImageFromFile(path2, 24, 24)
                Button12.Text = ""
            End If
        Else
            CheckBox2.Checked = False
            control2 = False
            CheckBox5.Checked = False
            auto2 = False
        End If

        If IO.File.Exists(TextBox6.Text) Then
            CheckBox3.Checked = control3
            CheckBox6.Checked = auto3
            If control3 Then
                Button13.Enabled = True
                Button13.Image = GetIconAsImageFromFile(path3, 24, 24)
                Button13.Text = ""
            End If
        Else
            CheckBox3.Checked = False
            control3 = False
            CheckBox6.Checked = False
            auto3 = False
        End If

        CheckBox7.Checked = paranoia
        CheckBox8.Checked = auto_dial
        ' NumericUpDown.Value is Decimal, so the string vpn_ip is converted implicitly; a value
        ' outside the control's Minimum and Maximum raises ArgumentOutOfRangeException.
        NumericUpDown1.Value = vpn_ip
        NumericUpDown2.Value = softshutdowntime1
        NumericUpDown3.Value = softshutdowntime2
        NumericUpDown4.Value = softshutdowntime3

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' The chosen path goes only into TextBox4 through FileOk; it reaches path1 when Button9
        ' saves.
        OpenFileDialog1.ShowDialog()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        OpenFileDialog2.ShowDialog()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        OpenFileDialog3.ShowDialog()
    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        TextBox4.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub OpenFileDialog2_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog2.FileOk
        TextBox5.Text = OpenFileDialog2.FileName
    End Sub

    Private Sub OpenFileDialog3_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog3.FileOk
        TextBox6.Text = OpenFileDialog3.FileName
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Initialize me
        ' Do Application Licence House Rules:
        Me.Height = hoehe_zugeklappt
        ' Past a fixed year the form shows a message and closes.
        If DateTime.Now.Year > 2012 Then
            MessageBox.Show("Please download a new version of VPNetMon. Please visit http://vpnetmon.example .")
            Close()
        End If
        'Clear softshutdown Time
        try_softshutdown_time1 = 0
        try_softshutdown_time2 = 0
        try_softshutdown_time3 = 0


        ' Settings must be loaded before the auto-dial decision below, which reads auto_dial.
        vpnetmon_ini_auslesen()


        ' When auto-dial is off, or the dial has already happened here, Timer2 is disposed so its
        ' Tick never runs.
        If auto_dial Then
            ' Up for more than the two minutes that Timer2 waits: the network has had its time.
            If GetTickCount() > Timer2.Interval Then
                Write_Status("Auto Dial starts instantly...")
                autodial_vpn()
                Timer2.Dispose()
            Else
                Write_Status("Machine just started...")
                Write_Status("Auto Dial starts in 2 minutes...")
                Timer2.Enabled = True
            End If
        Else
            Timer2.Dispose()
        End If

        ' Seeds the hour so the first tick does not log an hourly line at once.
        old_hour = DateTime.Now.Hour

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Hides the window to the notification area; the icon file is loaded from the startup
        ' folder on each click, and a double click on it restores the window.
        Me.ShowInTaskbar = False
        NotifyIcon1.Icon = New Icon(Application.StartupPath & "\VPNetMon7_32.ico")
        NotifyIcon1.Visible = True
        Me.Visible = False
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.NotifyIcon1.Visible = False
        Me.Visible = True
        Me.ShowInTaskbar = True
    End Sub

    ''' <summary>
    ''' Toggles the options area. Closing it without saving copies the fields back into the
    ''' controls, which discards unsaved edits.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If Button8.Text = "Opt" Then
            Me.Height = hoehe_aufgeklappt
            Button8.Text = "No Opt"
        Else
            Me.Height = hoehe_zugeklappt
            Button8.Text = "Opt"

            TextBox4.Text = path1
            TextBox4.SelectAll() 'Readonly Textboxen in Checkbox markieren

            TextBox5.Text = path2
            TextBox5.SelectAll() 'Readonly Textboxen in Checkbox markieren

            TextBox6.Text = path3
            TextBox6.SelectAll() 'Readonly Textboxen in Checkbox markieren

            CheckBox1.Checked = control1
            CheckBox2.Checked = control2
            CheckBox3.Checked = control3
            CheckBox4.Checked = auto1
            CheckBox5.Checked = auto2
            CheckBox6.Checked = auto3
            CheckBox7.Checked = paranoia
            CheckBox8.Checked = auto_dial
            NumericUpDown1.Value = vpn_ip
            NumericUpDown2.Value = softshutdowntime1
            NumericUpDown3.Value = softshutdowntime2
            NumericUpDown4.Value = softshutdowntime3

        End If
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        'Save Values
        path1 = TextBox4.Text
        ' Paths are copied and their names derived in pairs, so each appl_name matches its new
        ' path before the next tick.
        exe_name_aus_pfad1()
        path2 = TextBox5.Text
        exe_name_aus_pfad2()
        path3 = TextBox6.Text
        exe_name_aus_pfad3()
        control1 = CheckBox1.Checked
        control2 = CheckBox2.Checked
        control3 = CheckBox3.Checked
        auto1 = CheckBox4.Checked
        auto2 = CheckBox5.Checked
        auto3 = CheckBox6.Checked
        'Set Pic Button for Icon if Control is ON, otherwise delete Pic and label as A1
        Button4.Enabled = CheckBox1.Checked
        If Button4.Enabled Then
            Button4.Image = GetIconAsImageFromFile(path1, 24, 24)
            Button4.Text = ""
        Else
            Button4.Image = Nothing
            Button4.Text = "A1"
        End If
        Button12.Enabled = CheckBox2.Checked
        If Button12.Enabled Then
            Button12.Image = GetIconAsImageFromFile(path2, 24, 24)
            Button12.Text = ""
        Else
            Button12.Image = Nothing
            Button12.Text = "A2"
        End If
        Button13.Enabled = CheckBox3.Checked
        If Button13.Enabled Then
            Button13.Image = GetIconAsImageFromFile(path3, 24, 24)
            Button13.Text = ""
        Else
            Button13.Image = Nothing
            Button13.Text = "A3"
        End If

        paranoia = CheckBox7.Checked
        auto_dial = CheckBox8.Checked
        ' The Decimal value becomes its text, e.g. 83 becomes "83", which is the form the tick
        ' compares prefixes against.
        vpn_ip = NumericUpDown1.Value
        softshutdowntime1 = Convert.ToInt32(NumericUpDown2.Value)
        softshutdowntime2 = Convert.ToInt32(NumericUpDown3.Value)
        softshutdowntime3 = Convert.ToInt32(NumericUpDown4.Value)
        'Ini file updaten
        objStreamWriter = New IO.StreamWriter(Application.StartupPath & "\vpnetmon.ini")
        ' Written in exactly the order vpnetmon_ini_auslesen reads; the flags come out as
        ' "True"/"False".
        objStreamWriter.WriteLine(path1)
        objStreamWriter.WriteLine(path2)
        objStreamWriter.WriteLine(path3)
        objStreamWriter.WriteLine(CheckBox1.Checked)
        objStreamWriter.WriteLine(CheckBox2.Checked)
        objStreamWriter.WriteLine(CheckBox3.Checked)
        objStreamWriter.WriteLine(CheckBox4.Checked)
        objStreamWriter.WriteLine(CheckBox5.Checked)
        objStreamWriter.WriteLine(CheckBox6.Checked)
        objStreamWriter.WriteLine(CheckBox7.Checked)
        objStreamWriter.WriteLine(CheckBox8.Checked)
        objStreamWriter.WriteLine(vpn_ip)
        objStreamWriter.WriteLine(softshutdowntime1)
        objStreamWriter.WriteLine(softshutdowntime2)
        objStreamWriter.WriteLine(softshutdowntime3)
        objStreamWriter.Close()

        Me.Height = hoehe_zugeklappt
        Button8.Text = "Opt"
    End Sub

    ''' <summary>
    ''' Setting each counter to its limit plus 1000 makes a single shutdown call skip the soft close
    ''' and kill at once. Example: a limit of 1000 gives 2000, the first test fails, and the second
    ''' kills. Only controlled programs are affected, in one pass with no waiting.
    ''' </summary>
    Private Sub Form1_close(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Terminate all Softshutdown Processes
        try_softshutdown_time1 = softshutdowntime1 + 1000
        try_softshutdown_time2 = softshutdowntime2 + 1000
        try_softshutdown_time3 = softshutdowntime3 + 1000

        If control1 Then
            shutdown1(appl_name1)
        End If

        If control2 Then
            shutdown2(appl_name2)
        End If

        If control3 Then
            shutdown3(appl_name3)
        End If

    End Sub

    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Opens the help page from the startup folder in Form2's browser and shows that form.
        Form2.WebBrowser1.Navigate("file:\\" & Application.StartupPath & "\help\help.htm")
        Form2.Visible = True
    End Sub
    'Holen des Namens aus dem Pfad für die Progressnamen von Application 1,2,3
    Private Sub exe_name_aus_pfad1()
        Dim pos As Integer
        ' Keeps the text after the last backslash and drops its last four characters, assuming an
        ' extension such as ".exe": "C:\Tools\app.exe" gives "app.exe", then "app". With no
        ' backslash, LastIndexOf gives -1 and the whole string is used. A name shorter than four
        ' characters throws.
        pos = path1.LastIndexOf("\")
        appl_name1 = path1.Substring(pos + 1)
        appl_name1 = appl_name1.Substring(0, appl_name1.Length - 4)
    End Sub
    Private Sub exe_name_aus_pfad2()
        Dim pos As Integer
        pos = path2.LastIndexOf("\")
        appl_name2 = path2.Substring(pos + 1)
        appl_name2 = appl_name2.Substring(0, appl_name2.Length - 4)
    End Sub
    Private Sub exe_name_aus_pfad3()
        Dim pos As Integer
        pos = path3.LastIndexOf("\")
        appl_name3 = path3.Substring(pos + 1)
        appl_name3 = appl_name3.Substring(0, appl_name3.Length - 4)
    End Sub

    ''' <summary>
    ''' One soft-close step per call. suchIndex ends at the last matching process in the list.
    ''' Example with a 500 ms tick and a 1000 ms limit: tick 1 closes the window and reaches 500,
    ''' tick 2 reaches 1000, and tick 3 reaches 1500, which is over the limit, so the process is
    ''' killed and the counter reset. With a 100 ms tick and a limit of 0, the first call already
    ''' kills.
    ''' </summary>
    Private Sub shutdown1(ByVal appl As String)
        Dim opList As Process() = Process.GetProcesses
        Dim suchIndex As Integer
        Dim i As Integer
        suchIndex = -1
        For i = 0 To opList.Length - 1
            If process_is_named(opList(i), appl) Then
                suchIndex = i
            End If
        Next i
        If suchIndex >= 0 Then
            If try_softshutdown_time1 <= softshutdowntime1 Then
                opList(suchIndex).CloseMainWindow()
                try_softshutdown_time1 = try_softshutdown_time1 + Timer1.Interval
                ' Progress is logged only when the counter is a whole multiple of 500 ms, so a 100
                ' ms tick logs at 500, 1000 and so on.
                If Int(try_softshutdown_time1 / 500) = try_softshutdown_time1 / 500 Then Write_Status("SoftShutd. Appl.1..." & Str(try_softshutdown_time1) & " ms")
            End If
            ' Only the one matched process is killed; another process with the same name is found
            ' and handled on a later tick.
            If try_softshutdown_time1 > softshutdowntime1 Then
                Write_Status("SoftShutdown Appl.1 failed... ")
                Write_Status("Ensure no user interaction is requiered in Application 1" & Chr(9))
                opList(suchIndex).Kill()
                Write_Status("Forced Shutdown Appl.1... ")
                try_softshutdown_time1 = 0
            End If
        Else
            ' A counter above 0 means a soft close was under way and the process has now gone; a
            ' counter of 0 means there is nothing to report.
            If try_softshutdown_time1 > 0 Then
                Write_Status("Appl.1 SoftShutdown ok... ")
                try_softshutdown_time1 = 0
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same steps as shutdown1, using program 2's counter and limit.
    ''' </summary>
    Private Sub shutdown2(ByVal appl As String)
        Dim opList As Process() = Process.GetProcesses
        Dim suchIndex As Integer
        Dim i As Integer
        suchIndex = -1
        For i = 0 To opList.Length - 1
            If process_is_named(opList(i), appl) Then
                suchIndex = i
            End If
        Next i
        If suchIndex >= 0 Then
            If try_softshutdown_time2 <= softshutdowntime2 Then
                opList(suchIndex).CloseMainWindow()
                try_softshutdown_time2 = try_softshutdown_time2 + Timer1.Interval
                If Int(try_softshutdown_time2 / 500) = try_softshutdown_time2 / 500 Then Write_Status("SoftShutd. Appl.2..." & Str(try_softshutdown_time2) & " ms")
            End If
            If try_softshutdown_time2 > softshutdowntime2 Then
                Write_Status("SoftShutdown Appl.2 failed... ")
                Write_Status("Ensure no user interaction is requiered in Application 2" & Chr(9))
                opList(suchIndex).Kill()
                Write_Status("Forced Shutdown Appl.2... ")
                try_softshutdown_time2 = 0
            End If
        Else
            If try_softshutdown_time2 > 0 Then
                Write_Status("Appl.2 SoftShutdown ok... ")
                try_softshutdown_time2 = 0
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same steps as shutdown1, using program 3's counter and limit.
    ''' </summary>
    Private Sub shutdown3(ByVal appl As String)
        Dim opList As Process() = Process.GetProcesses
        Dim suchIndex As Integer
        Dim i As Integer
        suchIndex = -1
        For i = 0 To opList.Length - 1
            If process_is_named(opList(i), appl) Then
                suchIndex = i
            End If
        Next i
        If suchIndex >= 0 Then
            If try_softshutdown_time3 <= softshutdowntime3 Then
                opList(suchIndex).CloseMainWindow()
                try_softshutdown_time3 = try_softshutdown_time3 + Timer1.Interval
                If Int(try_softshutdown_time3 / 500) = try_softshutdown_time3 / 500 Then Write_Status("SoftShutd. Appl.3..." & Str(try_softshutdown_time3) & " ms")
            End If
            If try_softshutdown_time3 > softshutdowntime3 Then
                Write_Status("SoftShutdown Appl.3 failed... ")
                Write_Status("Ensure no user interaction is requiered in Application 3" & Chr(9))
                opList(suchIndex).Kill()
                Write_Status("Forced Shutdown Appl.3... ")
                try_softshutdown_time3 = 0
            End If
        Else
            If try_softshutdown_time3 > 0 Then
                Write_Status("Appl.3 SoftShutdown ok... ")
                try_softshutdown_time3 = 0
            End If
        End If
    End Sub
    Private Sub appl1_starten()
        ' Launches the program by its path; later checks find it only if its process name equals
        ' appl_name1.
        Process.Start(path1)
        Write_Status("Application 1 startet... ")
    End Sub

    Private Sub appl2_starten()
        Process.Start(path2)
        Write_Status("Application 2 startet... ")
    End Sub

    Private Sub appl3_starten()
        Process.Start(path3)
        Write_Status("Application 3 startet... ")
    End Sub

    ''' <summary>
    ''' Whether p is named name, ignoring case. Mono reads a name from Process.GetProcesses only when
    ''' asked, and a process that has ended since the list was taken (such as one just killed) then
    ''' throws; it is not the one looked for.
    ''' </summary>
    Private Function process_is_named(ByVal p As Process, ByVal name As String) As Boolean
        Try
            Return UCase(p.ProcessName) = UCase(name)
        Catch ex As InvalidOperationException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Scans every running process, so the result reflects any instance. Finding one also clears
    ''' the restart latch.
    ''' </summary>
    Private Sub anwendungs_status1()
        Dim opList As Process() = Process.GetProcesses
        Dim i As Integer
        anwendung1_laeuft = False
        For i = 0 To opList.Length - 1
            If process_is_named(opList(i), appl_name1) Then
                anwendung1_laeuft = True
                do_not_restart_appl1 = False
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Same scan as anwendungs_status1, for program 2.
    ''' </summary>
    Private Sub anwendungs_status2()
        Dim opList As Process() = Process.GetProcesses
        Dim i As Integer
        anwendung2_laeuft = False
        For i = 0 To opList.Length - 1
            If process_is_named(opList(i), appl_name2) Then
                anwendung2_laeuft = True
                do_not_restart_appl2 = False
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Same scan as anwendungs_status1, for program 3.
    ''' </summary>
    Private Sub anwendungs_status3()
        Dim opList As Process() = Process.GetProcesses
        Dim i As Integer
        anwendung3_laeuft = False
        For i = 0 To opList.Length - 1
            If process_is_named(opList(i), appl_name3) Then
                anwendung3_laeuft = True
                do_not_restart_appl3 = False
            End If
        Next i
    End Sub


    ''' <summary>
    ''' Changes the tick interval at once, not on save. Paranoia sets 100 ms and zero limits in the
    ''' controls, which become the fields on save, so programs are killed on the first tick without
    ''' an address. Unchecking also writes 2000 ms into the fields straight away.
    ''' </summary>
    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked = True Then
            Timer1.Interval = 100
            NumericUpDown2.Value = 0
            NumericUpDown3.Value = 0
            NumericUpDown4.Value = 0
        Else
            Timer1.Interval = 500
            softshutdowntime1 = 2000
            softshutdowntime2 = 2000
            softshutdowntime3 = 2000
            NumericUpDown2.Value = softshutdowntime1
            NumericUpDown3.Value = softshutdowntime2
            NumericUpDown4.Value = softshutdowntime3
        End If

    End Sub

    'Check if application 1 exists
    Private Sub CheckBox1_clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        ' Runs after the click has toggled the check. Unchecking control also clears the auto box,
        ' so auto never stays set without control.
        If CheckBox1.Checked Then
            If IO.File.Exists(TextBox4.Text) = False Then
                CheckBox1.Checked = False
                MessageBox.Show("Application 1 not found", "Warning")
            End If
        Else
            CheckBox4.Checked = False
        End If
    End Sub
    'Check if application 2 exists
    Private Sub CheckBox2_clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.Click
        ' Same check as CheckBox1, for program 2's path and auto box.
        If CheckBox2.Checked Then
            If IO.File.Exists(TextBox5.Text) = False Then
                CheckBox2.Checked = False
                MessageBox.Show("Application 2 not found", "Warning")
            End If
        Else
            CheckBox5.Checked = False
        End If
    End Sub
    'Check if application 3 exists
    Private Sub CheckBox3_clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.Click
        ' Same check as CheckBox1, for program 3's path and auto box.
        If CheckBox3.Checked Then
            If IO.File.Exists(TextBox6.Text) = False Then
                CheckBox3.Checked = False
                MessageBox.Show("Application 3 not found", "Warning")
            End If
        Else
            CheckBox6.Checked = False
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Manual start, only when no instance is running; the status check also clears the restart
        ' latch when one is found.
        anwendungs_status1()
        If anwendung1_laeuft = False Then appl1_starten()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        anwendungs_status2()
        If anwendung2_laeuft = False Then appl2_starten()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        anwendungs_status3()
        If anwendung3_laeuft = False Then appl3_starten()
    End Sub
    'If clicked auto but not contol, unclick auto
    Private Sub CheckBox4_clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.Click
        ' Auto may only be set while the matching control box is checked; otherwise the click is
        ' undone with a warning.
        If CheckBox4.Checked = True Then
            If CheckBox1.Checked = False Then
                CheckBox4.Checked = False
                MessageBox.Show("Please aktivate Control first", "Warning")
            End If
        End If
    End Sub
    'If clicked auto but not contol, unclick auto
    Private Sub CheckBox5_clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.Click
        If CheckBox5.Checked = True Then
            If CheckBox2.Checked = False Then
                CheckBox5.Checked = False
                MessageBox.Show("Please aktivate Control first", "Warning")
            End If
        End If
    End Sub
    'If clicked auto but not contol, unclick auto
    Private Sub CheckBox6_clicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.Click
        If CheckBox6.Checked = True Then
            If CheckBox3.Checked = False Then
                CheckBox6.Checked = False
                MessageBox.Show("Please aktivate Control first", "Warning")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dials once after the delay, then disables and disposes itself so it never fires again.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        'Dialup nach 2 Minuten ohne Abfrage
        autodial_vpn()
        Timer2.Enabled = False
        Timer2.Dispose()
    End Sub


    'Diese Function dient dazu die Einwahl direkt zu starten
    Private Sub autodial_vpn()
        ' Dials the same entry as Button2 but without a prompt, so it can run at startup with no
        ' one present.
        Dim strConnectoid = "My Connection"
        Dim errCode As Integer
        errCode = InternetDial(Me.Handle, strConnectoid, DialUpOptions.INTERNET_DIAL_UNATTENDED, mlConnection, 0)
        If errCode = ERROR_SUCCESS Then
            Write_Status("Dial Up ok... " & Chr(9))
        Else
            Write_Status("Auto Dial Up failed... ")
        End If
    End Sub



    'Function to Show icon of applications from the paths
    Public Shared Function GetIconAsImageFromFile(ByVal FilePath As String, ByVal IconWidth As Integer, ByVal IconHeight As Integer) As Object

        ' Extracts the icon Windows associates with the file and scales a bitmap copy to the
        ' requested size. The intermediate icon and bitmap are disposed, and only the scaled
        ' bitmap goes back to the caller.
        Dim icon As Icon = System.Drawing.Icon.ExtractAssociatedIcon(FilePath)
        Dim iconBmp As Bitmap = icon.ToBitmap()
        Dim returnBmp As New Bitmap(iconBmp, IconWidth, IconHeight)
        iconBmp.Dispose()
        icon.Dispose()
        Return returnBmp
    End Function
End Class
