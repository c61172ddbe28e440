' Stand-in for an SDN keypad, a device these machines lack. It plays one keypad on its standard
' input and output, which socat joins to a pseudo-terminal (see README). It keeps what the
' configuration program sends it (its address, its type, the eight button frames and the group
' frame) and answers the program's queries from that. Frames are read by their length byte, and a
' frame whose checksum is wrong is ignored. Started with --legacy it plays a legacy ILT2 keypad,
' which neither answers the type query nor takes a new type. Started with --slow it sends each
' reply in two halves, the second 700 ms after the first, as a keypad that answers slowly.
Module Keypad
    ' The firmware version this keypad reports, major and minor.
    ReadOnly firmware() As Byte = {5, 2}
    Dim legacy, slow As Boolean
    Dim address() As Byte = {0, 0, 1}
    Dim keypadType As Byte = &HFE
    ' Seven bytes each for press, hold and release of buttons 1 (index 0) to 8.
    Dim buttons(7)() As Byte
    ' Three address bytes for each of the eight buttons.
    Dim groups() As Byte = Unset(24)
    Dim output As IO.Stream

    Sub Main(ByVal args() As String)
        legacy = args.Contains("--legacy")
        slow = args.Contains("--slow")
        For button = 0 To 7
            buttons(button) = Unset(21)
        Next
        Dim input = Console.OpenStandardInput()
        output = Console.OpenStandardOutput()
        Dim frame As New List(Of Byte)
        Dim one(0) As Byte
        Do While input.Read(one, 0, 1) = 1
            frame.Add(one(0))
            If frame.Count < 2 Then Continue Do
            Dim length = (255 - frame(1)) And &H7F
            If length < 11 Then
                frame.RemoveAt(0)
            ElseIf frame.Count = length Then
                If Sum(frame, length - 2) = frame(length - 2) * 256 + frame(length - 1) Then Answer(frame.ToArray())
                frame.Clear()
            End If
        Loop
    End Sub

    ' Never set, the keypad answers FF in every data byte.
    Function Unset(ByVal count As Integer) As Byte()
        Return Enumerable.Repeat(CByte(255), count).ToArray()
    End Function

    ' The checksum: the plain sum of the bytes, as a 16-bit number.
    Function Sum(ByVal bytes As IEnumerable(Of Byte), ByVal count As Integer) As Integer
        Return bytes.Take(count).Sum(Function(x) CInt(x)) And &HFFFF
    End Function

    ' Frames are told apart by their message byte and length byte; each legacy layout stands
    ' beside the normal one.
    Sub Answer(ByVal f() As Byte)
        Dim data() As Byte = Nothing
        Select Case f(0) * 256 + f(1)
            Case &H70F4, &H80F4 ' firmware
                data = {CByte(255 - firmware(0)), CByte(255 - firmware(1))}
            Case &H7EF4 ' keypad type
                If Not legacy Then data = {keypadType}
            Case &H6BF3 ' set keypad type
                If Not legacy Then keypadType = f(9)
            Case &H7FF4, &H8FF4 ' own address, which the header of every reply carries
                data = {}
            Case &H7DF3, &H8DF3 ' one button: FE is button 1, F7 button 8
                data = {f(9)}.Concat(buttons(254 - f(9))).ToArray()
            Case &H6D5E, &H7D5E ' set one button
                buttons(254 - f(9)) = f.Skip(10).Take(21).ToArray()
            Case &H7CF4, &H8CF4 ' group addresses
                data = groups
            Case &H6C5C, &H7C5C ' set group addresses
                groups = f.Skip(9).Take(24).ToArray()
            Case &H6FF1, &H7FF1 ' set own address
                address = f.Skip(9).Take(3).ToArray()
        End Select
        If data Is Nothing Then Exit Sub
        ' Message and node type as asked, the length byte, this keypad's address as source and the
        ' asker's as destination, the data, then the checksum.
        Dim reply As New List(Of Byte) From {f(0), CByte(244 - data.Length), f(2)}
        reply.AddRange(address)
        reply.AddRange(f.Skip(3).Take(3))
        reply.AddRange(data)
        Dim check = Sum(reply, reply.Count)
        reply.Add(CByte(check \ 256))
        reply.Add(CByte(check And 255))
        If slow Then
            output.Write(reply.ToArray(), 0, reply.Count \ 2)
            output.Flush()
            Threading.Thread.Sleep(700)
            reply.RemoveRange(0, reply.Count \ 2)
        End If
        output.Write(reply.ToArray(), 0, reply.Count)
        output.Flush()
    End Sub
End Module
