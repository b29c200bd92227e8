<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test gets a Form1 as the program makes it, never shown: Form1_Load's expiry check closes
''' the window, so the tests begin behind it and call the handlers as the window would. Form1
''' keeps vpnetmon.ini in Application.StartupPath, which here is the test host's folder.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected Shared ReadOnly Ini As String = IO.Path.Combine(Application.StartupPath, "vpnetmon.ini")
    Protected Shared ReadOnly DefaultPath As String = "C:\Programme\Opera\Opera.exe"
    Protected Shared ReadOnly Missing As String = "\tmp\vpnetmon-tests\Missing.exe"
    ' The first number of this machine's first IPv4 address, as Timer1_Tick finds it, and another.
    Protected Shared ReadOnly FirstIPv4 As String = Net.Dns.GetHostEntry(Environment.MachineName).AddressList.First(Function(a) a.ToString.Contains(".")).ToString
    Protected Shared ReadOnly VpnUp As String = FirstIPv4.Split("."c)(0)
    Protected Shared ReadOnly VpnDown As String = If(VpnUp = "10", "11", "10")

    Protected ReadOnly F As New VPNetMon.Form1()
    Private ReadOnly apps As New List(Of String)

    Public Sub New()
        ' the tests make the ticks themselves; Timer1 would also tick inside a message box's loop
        F.Timer1.Enabled = False
        IO.File.Delete(Ini)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        F.Dispose()
        For Each name In apps
            For Each p In Process.GetProcessesByName(name)
                p.Kill()
                p.WaitForExit()
            Next
        Next
        IO.File.Delete(Ini)
    End Sub

    ''' <summary>Calls a private handler or method of Form1 with the arguments its event gives.</summary>
    Protected Sub Run(name As String)
        Dim m = GetType(VPNetMon.Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim args = m.GetParameters().Select(Function(p) If(p.Position = 0, F, Activator.CreateInstance(p.ParameterType))).ToArray()
        m.Invoke(F, args)
    End Sub

    Protected Property Field(name As String) As Object
        Get
            Return GetType(VPNetMon.Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F)
        End Get
        Set(value As Object)
            GetType(VPNetMon.Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, value)
        End Set
    End Property

    ''' <summary>Writes the 15 lines of vpnetmon.ini and reads them as Form1_Load does.</summary>
    Protected Sub LoadIni(ParamArray lines As Object())
        IO.File.WriteAllLines(Ini, lines.Select(Function(l) CStr(l)))
        Run("vpnetmon_ini_auslesen")
    End Sub

    ''' <summary>Options with application 1 only, controlled and auto as given.</summary>
    Protected Sub LoadApp1(path As String, control As Boolean, auto As Boolean, vpnIp As String)
        LoadIni(path, Missing, Missing, control, False, False, auto, False, False, False, False, vpnIp, 1000, 1000, 1000)
    End Sub

    ''' <summary>How many status lines start with the text.</summary>
    Protected Function Count(text As String) As Integer
        Return F.RichTextBox1.Text.Split(Chr(13)).Count(Function(l) l.StartsWith(text))
    End Function

    ''' <summary>
    ''' A native program for Form1 to start and shut down, in the Windows form of path that the
    ''' options hold: by default a copy of xeyes, a window that ends on a close request. Mono names
    ''' a process Name only when this process started it. Ended after the test.
    ''' </summary>
    Protected Function MakeApp(name As String, Optional program As String = "/usr/bin/xeyes") As String
        IO.Directory.CreateDirectory("/tmp/vpnetmon-tests")
        IO.File.Copy(program, "/tmp/vpnetmon-tests/" & name & ".exe", True)
        apps.Add(name)
        Return "\tmp\vpnetmon-tests\" & name & ".exe"
    End Function

    ''' <summary>Starts a program that ignores close requests: a copy of bash that traps them.</summary>
    Protected Function StartStubborn(name As String) As String
        Dim path = MakeApp(name, "/bin/bash")
        Process.Start(path, "-c ""trap '' TERM; while :; do sleep 1; done""")
        Assert.True(WaitUntil(Function() Running(name) = 1))
        Return path
    End Function

    Protected Shared Function Running(name As String) As Integer
        Return Process.GetProcessesByName(name).Length
    End Function

    Protected Shared Function WaitUntil(condition As Func(Of Boolean)) As Boolean
        For i = 1 To 50
            If condition() Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return condition()
    End Function

    ''' <summary>
    ''' Runs the action and answers each window it opens (message box or file dialog) with the
    ''' given answer; returns the titles of those windows, one a line.
    ''' </summary>
    Protected Shared Function Answering(action As Action, Optional answer As Action(Of Form) = Nothing) As String
        Dim titles As New List(Of String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each w In Application.OpenForms.Cast(Of Form).Where(Function(o) Not TypeOf o Is VPNetMon.Form1).ToList()
                                   titles.Add(w.Text)
                                   Try
                                       If answer IsNot Nothing Then answer(w)
                                   Finally
                                       w.Close()
                                   End Try
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
        Return String.Join(vbLf, titles)
    End Function
End Class
