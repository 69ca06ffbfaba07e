''' <summary>
''' The Validating rules of the setup fields, after a setup read from the sensor stand-in (Empty 600,
''' Full 560, Hi 500, Lo 100, cm).
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class SetupRuleTests
    Inherits FormHarness

    <Test>
    Public Sub SlaveAddressStaysBetween1And247()
        ConnectAndRead("81")
        ' Text that is not a number is left as typed, and it does not count as a change that
        ' disables Get Level.
        Enter("SLAVE_ADDR", "ab")
        Assert.That(Texts("SLAVE_ADDR"), [Is].EqualTo({"ab"}))
        Assert.That(Ctl("Get_Distance").Enabled, [Is].True)
        ' An in-range address that differs from the sensor's disables Get Level until the next
        ' Read, and it raises no message.
        Enter("SLAVE_ADDR", "247")
        Assert.That(Texts("SLAVE_ADDR"), [Is].EqualTo({"247"}))
        Assert.That(Ctl("Get_Distance").Enabled, [Is].False)
        Assert.That(messages, [Is].Empty)
        Enter("SLAVE_ADDR", "300")
        Assert.That(Texts("SLAVE_ADDR"), [Is].EqualTo({"1"}))
        Assert.That(messages.Single(), Does.Contain("between 1 to 247"))
    End Sub

    <Test>
    Public Sub EmptyIsLimitedByModelAndSetsFullAndSwitches()
        ConnectAndRead("106")
        ' Model 106 limits Empty to 600 cm, so 700 is put back to 600 and the other distances keep
        ' their values.
        Enter("EMPTY", "700")
        Assert.That(Texts("EMPTY", "FULL", "HI_DO", "LO_DO"), [Is].EqualTo({"600", "560", "500", "100"}))
        Assert.That(messages.Single(), Does.Contain("less than 600 cm"))
        Enter("EMPTY", "30")
        Assert.That(Texts("EMPTY", "FULL"), [Is].EqualTo({"600", "560"}))
        Assert.That(messages.Last(), Does.Contain("error"))
        Enter("EMPTY", "100")
        ' In these cases Full follows Empty less 40 (100 gives 60), Hi is lowered to Full, and Lo
        ' drops to 1.
        Assert.That(Texts("EMPTY", "FULL", "HI_DO", "LO_DO"), [Is].EqualTo({"100", "60", "60", "1"}))
        Assert.That(Ctl("Get_Distance").Enabled, [Is].False)
    End Sub

    <Test>
    Public Sub EmptyIsLimitedInMillimetres()
        ConnectAndRead("64")
        Enter("RES", "mm")
        ' In millimetres the model 64 limit is 6000, and Full again follows at Empty less 400 mm.
        Enter("EMPTY", "7000")
        Assert.That(Texts("EMPTY", "FULL"), [Is].EqualTo({"6000", "5600"}))
        Assert.That(messages.Last(), Does.Contain("less than 6000 mm"))
    End Sub

    <TestCase("107", "1000", "950")>
    <TestCase("108", "1200", "1150")>
    Public Sub EmptyOfTheUrf95AndUrf97SetsFullWithinItsRange(ByVal modelCode As String, ByVal maxEmpty As String, ByVal maxFull As String)
        ConnectAndRead(modelCode)
        Enter("EMPTY", "800")
        ' For these models Full follows at Empty less 50; a rejected Empty sets both to the
        ' model's maximum.
        Assert.That(Texts("EMPTY", "FULL"), [Is].EqualTo({"800", "750"}))
        Enter("EMPTY", "30")
        Assert.That(Texts("EMPTY", "FULL"), [Is].EqualTo({maxEmpty, maxFull}))
        Assert.That(messages.Single(), Does.Contain("error"))
    End Sub

    <Test>
    Public Sub FullStaysBelowEmptyLessTheBlockingDistance()
        ConnectAndRead("106")
        ' 590 leaves no room for the blocking distance under Empty 600, so Full goes back to 560
        ' and Hi keeps 500.
        Enter("FULL", "590")
        Assert.That(Texts("FULL", "HI_DO"), [Is].EqualTo({"560", "500"}))
        Assert.That(messages.Single(), Does.Contain("(Full + Block Distance)"))
        Enter("FULL", "300")
        ' A lower Full pulls Hi down to it when Hi would lie above it, and Lo, already below, is
        ' left alone.
        Assert.That(Texts("FULL", "HI_DO", "LO_DO"), [Is].EqualTo({"300", "300", "100"}))
        Assert.That(messages.Count, [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub HiAndLoSwitchesStayInOrderBelowFull()
        ConnectAndRead("106")
        ' A Hi below Lo, or above Full, is set to Full, and Lo is reset to 1 in both cases.
        Enter("HI_DO", "50")
        Assert.That(Texts("HI_DO", "LO_DO"), [Is].EqualTo({"560", "1"}))
        Enter("HI_DO", "600")
        Assert.That(Texts("HI_DO", "LO_DO"), [Is].EqualTo({"560", "1"}))
        ' A Lo above Hi is reset to 1, while a Lo equal to Hi is accepted, which gives three
        ' messages in all.
        Enter("LO_DO", "561")
        Assert.That(Texts("LO_DO"), [Is].EqualTo({"1"}))
        Enter("LO_DO", "560")
        Assert.That(Texts("HI_DO", "LO_DO"), [Is].EqualTo({"560", "560"}))
        Assert.That(messages.Count, [Is].EqualTo(3))
    End Sub

    <Test>
    Public Sub ResolutionConvertsTheDistances()
        ConnectAndRead("106")
        ' Switching to mm multiplies each distance by 10 and relabels the unit boxes; switching
        ' back divides by 10, and each switch shows one message.
        Enter("RES", "mm")
        Assert.That(Texts("EMPTY", "FULL", "HI_DO", "LO_DO", "R1", "R2", "R3", "R4"),
                    [Is].EqualTo({"6000", "5600", "5000", "1000", "mm", "mm", "mm", "mm"}))
        Assert.That(Ctl("Get_Distance").Enabled, [Is].False)
        Enter("RES", "cm")
        Assert.That(Texts("EMPTY", "FULL", "HI_DO", "LO_DO", "R1", "R2", "R3", "R4"),
                    [Is].EqualTo({"600", "560", "500", "100", "cm", "cm", "cm", "cm"}))
        Assert.That(messages.Count, [Is].EqualTo(2))
    End Sub

    <Test>
    Public Sub ChangedBaudOgrOrOmbDisablesGetLevelUntilRead()
        ConnectAndRead("81")
        ' These are the values the sensor already holds, so entering them changes nothing and Get
        ' Level stays enabled.
        Enter("OMB", "Narrow")
        Enter("OGR", "Low")
        Enter("cmbBaud", "9600")
        Assert.That(Ctl("Get_Distance").Enabled, [Is].True)
        For Each change In {({"OMB", "Wide"}), ({"OGR", "High"}), ({"cmbBaud", "19200"})}
            Enter(change(0), change(1))
            Assert.That(Ctl("Get_Distance").Enabled, [Is].False, change(0))
            Click("Read")
            WaitFor(Function() Ctl("Get_Distance").Enabled)
        Next
    End Sub
End Class
