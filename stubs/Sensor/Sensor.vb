' Stand-in for the ultrasonic level sensor, which this machine lacks. It answers the program's frames
' (FE FA FC and a command byte) on standard input and output, which socat joins to a virtual serial
' port. Arguments: [model code] [distance in cm] [temperature in °C]; by default 81 (UCL-90), 280, 25.
Module Sensor
    ' The setup in the order of the setup frame: baud code, slave address, OGR, MM, DD, YY, model,
    ' Empty, Full, Lo and Hi (high byte, low byte each), OMB, RES. Empty 600 cm, Full 560, Lo 100, Hi 500.
    Private ReadOnly setup As Byte() = {30, 1, 2, 1, 1, 26, 81, 2, 88, 2, 48, 0, 100, 1, 244, 4, 10}
    Private ReadOnly header As Integer() = {&HFE, &HFA, &HFC}
    Private distance As Integer = 280
    Private temperature As Integer = 25
    Private running As Boolean

    Sub Main(ByVal args As String())
        If args.Length > 0 Then setup(6) = CByte(args(0))
        If args.Length > 1 Then distance = CInt(args(1))
        If args.Length > 2 Then temperature = CInt(args(2))
        Dim input = Console.OpenStandardInput()
        Dim output = Console.OpenStandardOutput()
        Dim frame As New List(Of Integer)
        Do
            Dim b As Integer = input.ReadByte()
            If b < 0 Then Exit Do
            frame.Add(b)
            ' Bytes that do not continue the FE FA FC header are noise on the line.
            While frame.Count > 0 AndAlso Not frame.Take(3).SequenceEqual(header.Take(frame.Count))
                frame.RemoveAt(0)
            End While
            If frame.Count < 4 OrElse (frame(3) = &H5B AndAlso frame.Count < 4 + setup.Length) Then Continue Do
            Dim reply As String = Answer(frame)
            frame.Clear()
            If reply <> "" Then
                Dim bytes As Byte() = Text.Encoding.ASCII.GetBytes(reply)
                output.Write(bytes, 0, bytes.Length)
                output.Flush()
            End If
        Loop
    End Sub

    ''' <summary>
    ''' The reply to a whole frame, from the sensor's state. In RUN mode the sensor measures on its
    ''' own and answers nothing.
    ''' </summary>
    Private Function Answer(ByVal frame As List(Of Integer)) As String
        If running Then Return ""
        Select Case frame(3)
            Case &HC
                Return String.Format("ID{0,3} ", setup(1))
            Case &H5B
                For i As Integer = 0 To setup.Length - 1
                    setup(i) = CByte(frame(4 + i))
                Next
                Return SetupText()
            Case &H3A
                Return SetupText()
            Case &H3F
                ' RES 1 is mm, 10 is cm.
                Return String.Format("D{0,5} T{1,3}C", If(setup(16) = 1, distance * 10, distance), temperature)
            Case &HE
                running = True
        End Select
        Return ""
    End Function

    Private Function SetupText() As String
        Return String.Concat(setup.Select(Function(v) String.Format("{0,3}", v)))
    End Function
End Module
