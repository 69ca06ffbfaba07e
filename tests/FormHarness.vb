Imports System.Diagnostics
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Shows Form1 as the program does, with the sensor stand-in (or a line on which nothing answers)
''' behind a virtual serial port that socat makes. Message boxes are closed and their text kept.
''' </summary>
Public MustInherit Class FormHarness
    Protected Const Port As String = "/dev/ttyUSB9"
    Protected Shared ReadOnly ProbeFrame As Byte() = {&HFE, &HFA, &HFC, &HC}
    Protected form As Serial_Port_Interface.Form1
    Protected ReadOnly messages As New List(Of String)
    Private line As Process
    Private WithEvents closer As Windows.Forms.Timer

    <SetUp>
    Public Sub ShowForm()
        messages.Clear()
        closer = New Windows.Forms.Timer With {.Interval = 50}
        closer.Start()
        form = New Serial_Port_Interface.Form1()
        form.Show()
    End Sub

    <TearDown>
    Public Sub CloseAll()
        closer.Dispose()
        form.Dispose()
        If line IsNot Nothing Then
            line.Kill()
            line.WaitForExit()
            line = Nothing
        End If
        IO.File.Delete(Port)
    End Sub

    Private Sub closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles closer.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
            If box Is form Then Continue For
            messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
            box.Close()
        Next
    End Sub

    ''' <summary>
    ''' Starts the sensor stand-in with these arguments on the port and waits until it answers a
    ''' probe; with Nothing, the far end takes everything and answers nothing.
    ''' </summary>
    Protected Sub StartLine(ByVal sensorArgs As String)
        Dim sensor As String = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "Sensor.exe")
        Dim far As String = If(sensorArgs Is Nothing, "SYSTEM:cat >/dev/null", ("EXEC:mono " & sensor & " " & sensorArgs).Trim())
        line = Process.Start(New ProcessStartInfo("socat", "PTY,link=" & Port & ",raw,echo=0 """ & far & """") With {.UseShellExecute = False})
        WaitFor(Function() IO.File.Exists(Port))
        If sensorArgs Is Nothing Then Return
        Using probe As New SerialPort(Port)
            probe.Open()
            probe.Write(ProbeFrame, 0, 4)
            WaitFor(Function() probe.BytesToRead >= 6, 20)
            probe.ReadExisting()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the form's message loop until done holds.
    ''' </summary>
    Protected Sub WaitFor(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 5)
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        While Not done()
            If Date.Now > limit Then Assert.Fail("timed out")
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    Protected Function Ctl(ByVal name As String) As Control
        Return form.Controls.Find(name, True).Single()
    End Function

    ''' <summary>
    ''' Types the text into a field and leaves it, which validates it.
    ''' </summary>
    Protected Sub Enter(ByVal name As String, ByVal text As String)
        Ctl(name).Focus()
        Ctl(name).Text = text
        Ctl("Read").Focus()
    End Sub

    Protected Function Texts(ByVal ParamArray names As String()) As String()
        Return names.Select(Function(c) Ctl(c).Text).ToArray()
    End Function

    Protected Sub Click(ByVal button As String)
        CType(Ctl(button), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Picks the port and presses Connect, with the far end of the line as StartLine makes it.
    ''' </summary>
    Protected Sub Connect(ByVal sensorArgs As String)
        StartLine(sensorArgs)
        Ctl("cmbPort").Text = Port
        Click("btnConnect")
    End Sub

    ''' <summary>
    ''' Connect and Read as a user does, against the sensor stand-in started with these arguments.
    ''' </summary>
    Protected Sub ConnectAndRead(ByVal sensorArgs As String)
        Connect(sensorArgs)
        WaitFor(Function() Ctl("Read").Enabled)
        Click("Read")
        WaitFor(Function() Ctl("Write").Enabled)
    End Sub
End Class
