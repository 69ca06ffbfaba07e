Imports System.Reflection
Imports Microsoft.VisualBasic.PowerPacks

''' <summary>
''' One test a job: Load, Connect, Read, Write, Get Level and Run, through Form1 and the sensor
''' stand-in.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class JobTests
    Inherits FormHarness

    ''' <summary>
    ''' Form1 keeps its port in a non-public instance property, so reflection is how the tests check
    ''' whether a connect attempt left it open.
    ''' </summary>
    Private Function SerialPort1() As SerialPort
        Return CType(form.GetType().GetProperty("SerialPort1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), SerialPort)
    End Function

    <Test>
    Public Sub LoadLeavesOnlyThePortChoiceEnabled()
        ' The query keeps the order of the list, so the expected array must name the enabled
        ' controls in that same order.
        Dim enabled = From c In {"cmbPort", "btnConnect", "cmbBaud", "RES", "OGR", "OMB", "model", "SLAVE_ADDR", "EMPTY", "FULL",
                                 "HI_DO", "LO_DO", "Read", "Write", "Run", "Get_Distance"} Where Ctl(c).Enabled
        Assert.That(enabled, [Is].EqualTo({"cmbPort", "btnConnect"}))
        Assert.That(Ctl("GroupBox1").Visible, [Is].False)
        Assert.That(CType(Ctl("cmbPort"), ComboBox).Items, [Is].EqualTo(SerialPort.GetPortNames()))
    End Sub

    <Test>
    Public Sub ConnectFindsTheSensor()
        ' The port box starts at COM1, which this machine has not: Connect says so and can be
        ' pressed again.
        Click("btnConnect")
        ' The text comes from the harness timer, which closes each message box and records its
        ' text, so a failed Connect can be checked without a user.
        Assert.That(messages.Single(), Does.StartWith("COM1"))
        Assert.That(Ctl("btnConnect").Enabled, [Is].True)
        Connect("")
        WaitFor(Function() Ctl("Read").Enabled)
        Assert.That(Ctl("cmbPort").Enabled, [Is].False)
        ' Only the COM1 message is recorded, which shows that the successful Connect raised no
        ' message box.
        Assert.That(messages.Count, [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub ConnectFailsAtAllRatesWhenNothingAnswers()
        Connect(Nothing)
        WaitFor(Function() messages.Count > 0)
        Assert.That(messages.Single(), Does.StartWith("Connection failed"))
        ' After every rate fails, the baud box is expected to be left showing 115200.
        Assert.That(Ctl("cmbBaud").Text, [Is].EqualTo("115200"))
        Assert.That(SerialPort1().IsOpen, [Is].False)
        Assert.That(Ctl("btnConnect").Enabled, [Is].True)
        Assert.That(Ctl("Read").Enabled, [Is].False)
    End Sub

    <Test>
    Public Sub ReadShowsTheSensorSetupInItsModelLayout()
        ConnectAndRead("106")
        Assert.That(Ctl("model").Text, [Is].EqualTo("URF-90"))
        Assert.That(Texts("cmbBaud", "SLAVE_ADDR", "OGR", "OMB", "RES", "EMPTY", "FULL", "HI_DO", "LO_DO"),
                    [Is].EqualTo({"9600", "1", "Low", "Narrow", "cm", "600", "560", "500", "100"}))
        Assert.That(Ctl("HI_DO").Visible And Ctl("RES").Enabled And Ctl("Get_Distance").Enabled, [Is].True)
        Assert.That(Ctl("Run").Visible Or Ctl("Analog").Visible, [Is].False)
    End Sub

    <Test>
    Public Sub WriteStoresTheFormSetupInTheSensor()
        ConnectAndRead("")
        Ctl("EMPTY").Text = "500"
        Ctl("FULL").Text = "460"
        ' The unit box is not sent; the sensor's answer to Write fills it again.
        Ctl("R1").Text = ""
        Click("Write")
        ' R1 was cleared before Write, so its refill is the sign that the sensor's answer to Write
        ' has arrived.
        WaitFor(Function() Ctl("R1").Text <> "")
        ' Clearing EMPTY first makes sure the 500 checked below came back from the sensor and is
        ' not left over from the earlier edit.
        Ctl("EMPTY").Text = ""
        Click("Read")
        WaitFor(Function() Ctl("EMPTY").Text <> "")
        Assert.That(Ctl("EMPTY").Text, [Is].EqualTo("500"))
        Assert.That(Ctl("FULL").Text, [Is].EqualTo("460"))
    End Sub

    ''' <summary>
    ''' Distance, level, percentage, 4-20 mA and temperature after Get Level.
    ''' </summary>
    Private Function GetLevel(ByVal sensorArgs As String) As String()
        ConnectAndRead(sensorArgs)
        Click("Get_Distance")
        WaitFor(Function() Ctl("rtbReceived").Text <> "")
        Return Texts("rtbReceived", "Tank_level", "darsadm", "Analog", "Santigrad")
    End Function

    <Test>
    Public Sub GetLevelShowsTheLevelAndDrawsTheGauge()
        ' Level is Empty minus distance, 600−280=320; the percentage is 320/560 of Full, 57%; the
        ' current is 4+16·320/560=13.14 mA.
        Assert.That(GetLevel("81 280 25"), [Is].EqualTo({"280", "320", "57%", "13.14", "25"}))
        ' The cover over the blue fill: Full is 197.87 of the bar's 212 pixels, the level 113.07 of those.
        Dim cover = CType(Ctl("ShapeContainer1"), ShapeContainer).Shapes.Single(Function(s) s.Name = "RectangleShape2")
        ' The cover hides the fill above the level: 197.87−113.07=84.8 pixels, which rounds to 85.
        Assert.That(CType(cover, RectangleShape).Size.Height, [Is].EqualTo(85))
    End Sub

    <Test>
    Public Sub GetLevelCapsTheLevelAtFull()
        ' The distance of 20 gives 600−20=580, which is above Full, so the level is held at 560,
        ' the percentage at 100% and the current at 20 mA.
        Assert.That(GetLevel("54 20 -5"), [Is].EqualTo({"20", "560", "100%", "20", "-5"}))
    End Sub

    <Test>
    Public Sub RunPutsTheSensorInRunModeAndCloses()
        ConnectAndRead("")
        Click("Run")
        ' Run closes the form, so the test waits for disposal and not for a control state.
        WaitFor(Function() form.IsDisposed)
        Assert.That(messages.Single(), Does.Contain("RUN mode"))
        Using probe As New SerialPort(Port)
            probe.Open()
            probe.Write(ProbeFrame, 0, 4)
            Threading.Thread.Sleep(500)
            Assert.That(probe.BytesToRead, [Is].EqualTo(0))
        End Using
    End Sub
End Class
