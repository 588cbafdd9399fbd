' Stand-in for a DS-2430 card reader, a device this machine lacks. It is written from RCPX's own
' frames and checksum and lets the program's reader code run: it keeps a clock, 20 parameter
' bytes, a card memory and an event memory, and answers each 25-byte request with one reply.
'   Rejestrator.exe ADDRESS PORT [YYYY-MM-DD HH:MM]   (the clock starts at that time, else now)
' Card swipes come from standard input, one a line: CARD CODE [YYYY-MM-DD HH:MM]
' (8 hex digits; codes 01 entry, 00 exit, 21 business entry, 20 business exit); without a time the
' swipe is stamped with the reader's clock. Each stored swipe is confirmed on standard output.
Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets

Public Module Rejestrator

    Private ReadOnly Memory As New Object
    Private ClockOffset As TimeSpan
    Private ReadOnly Parameters(19) As Byte
    Private ReadOnly Cards As New Dictionary(Of Integer, Byte())
    ' One record an event, laid out as reply bytes 7 to 20 of the read-event command.
    Private ReadOnly Events As New List(Of Byte())
    Private Serial As Byte()

    Sub Main(ByVal Args As String())
        Dim Address As IPAddress = IPAddress.Parse(Args(0))
        Dim Port As Integer = CInt(Args(1))
        If Args.Length > 2 Then ClockOffset = ParseTime(String.Join(" ", Args, 2, Args.Length - 2)) - DateTime.Now
        Serial = New Byte() {&H24, &H30}.Concat(Address.GetAddressBytes()).ToArray()
        Dim Socket As New UdpClient()
        Socket.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        Socket.Client.Bind(New IPEndPoint(Address, Port))
        Dim Swipes As New Threading.Thread(AddressOf ReadSwipes) With {.IsBackground = True}
        Swipes.Start()
        Console.WriteLine("DS-2430 " & Address.ToString() & ":" & Port)
        Do
            Dim Sender As IPEndPoint = Nothing
            Dim Request As Byte() = Socket.Receive(Sender)
            If Request.Length <> 25 OrElse Request(0) <> &HEB OrElse Request(1) <> &HBB OrElse Checksum(Request) <> Request(23) * 256 + Request(24) Then Continue Do
            Dim Reply As Byte()
            SyncLock Memory
                Reply = Answer(Request)
            End SyncLock
            Dim Sum As Integer = Checksum(Reply)
            Reply(23) = CByte(Sum >> 8)
            Reply(24) = CByte(Sum And &HFF)
            Socket.Send(Reply, Reply.Length, Sender)
        Loop
    End Sub

    Private Function Answer(ByVal Request As Byte()) As Byte()
        Dim Reply(24) As Byte
        Reply(0) = &HEB
        Select Case Request(2)
            Case &H51 ' set clock: bytes 5 to 11 are ss mm HH weekday dd MM yy
                ClockOffset = New DateTime(2000 + FromBcd(Request(10)), FromBcd(Request(9)), FromBcd(Request(8)), FromBcd(Request(6)), FromBcd(Request(5)), FromBcd(Request(4))) - DateTime.Now
            Case &H52 ' write parameters: bytes 4 to 23
                Array.Copy(Request, 3, Parameters, 0, 20)
            Case &H53 ' read parameters
                Reply(1) = &HAB
                Reply(2) = &HCD
                Array.Copy(Parameters, 0, Reply, 3, 20)
                Return Reply
            Case &H54
                Events.Clear()
            Case &H55
                Cards.Clear()
            Case &H56, &H57 ' write or read a card at address HI LO (bytes 5 and 6); the card is bytes 7 to 13
                Dim Address As Integer = Request(4) * 256 + Request(5)
                If Request(2) = &H56 Then Cards(Address) = Request.Skip(6).Take(7).ToArray()
                Dim Card As Byte() = Nothing
                If Not Cards.TryGetValue(Address, Card) Then Card = Enumerable.Repeat(CByte(&HFF), 7).ToArray()
                Reply(1) = &HE3
                Reply(2) = Request(2)
                Reply(3) = Request(4)
                Reply(4) = Request(5)
                Array.Copy(Card, 0, Reply, 5, 7)
                Return Reply
            Case &H58 ' read the event at address HHI HI LO (bytes 5 to 7), 16 to an event
                Dim Index As Integer = (Request(4) * 65536 + Request(5) * 256 + Request(6)) \ 16
                Reply(0) = &HEC
                Reply(1) = &HE3
                Array.Copy(Request, 4, Reply, 2, 3)
                If Index < Events.Count Then
                    Reply(5) = &HFF
                    Array.Copy(Events(Index), 0, Reply, 6, 14)
                End If
                Return Reply
        End Select
        ' The test command, and every command that only acknowledges, get the reader's status.
        Dim Clock As DateTime = DateTime.Now + ClockOffset
        Reply(1) = &HE3
        Reply(2) = &H24
        Reply(3) = &H30
        Reply(4) = &H1
        Array.Copy(TimeBytes(Clock), 0, Reply, 5, 6)
        Dim Pointer As Integer = Events.Count * 16
        Reply(11) = CByte(Pointer >> 16)
        Reply(12) = CByte((Pointer >> 8) And &HFF)
        Reply(13) = CByte(Pointer And &HFF)
        Array.Copy(Serial, 0, Reply, 14, 6)
        Return Reply
    End Function

    Private Sub ReadSwipes()
        Dim Line As String = Console.ReadLine()
        While Line IsNot Nothing
            Dim Parts As String() = Line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If Parts.Length >= 2 Then
                Dim Record(13) As Byte
                For Index As Integer = 0 To 3
                    Record(Index) = Convert.ToByte(Parts(0).Substring(Index * 2, 2), 16)
                Next
                Record(6) = &H20
                Record(13) = Convert.ToByte(Parts(1), 16)
                Dim Count As Integer
                SyncLock Memory
                    Dim Time As DateTime = If(Parts.Length > 2, ParseTime(String.Join(" ", Parts, 2, Parts.Length - 2)), DateTime.Now + ClockOffset)
                    Array.Copy(TimeBytes(Time), 0, Record, 7, 6)
                    Events.Add(Record)
                    Count = Events.Count
                End SyncLock
                Console.WriteLine("zdarzenie " & Count)
            End If
            Line = Console.ReadLine()
        End While
    End Sub

    ' yy MM dd HH mm ss, each as two decimal digits in one byte (day 15 is byte 15h).
    Private Function TimeBytes(ByVal Time As DateTime) As Byte()
        Return New Integer() {Time.Year Mod 100, Time.Month, Time.Day, Time.Hour, Time.Minute, Time.Second}.Select(Function(N) CByte((N \ 10) * 16 + N Mod 10)).ToArray()
    End Function

    Private Function FromBcd(ByVal Value As Byte) As Integer
        Return (Value >> 4) * 10 + (Value And &HF)
    End Function

    Private Function ParseTime(ByVal Text As String) As DateTime
        Return DateTime.ParseExact(Text, "yyyy-MM-dd HH:mm", CultureInfo.InvariantCulture)
    End Function

    ' The program's checksum: CCITT (1021) from FFFF over bytes 1 to 23 and two zero bytes.
    Public Function Checksum(ByVal Frame As Byte()) As Integer
        Dim Register As Integer = &HFFFF
        For Index As Integer = 0 To 24
            Dim Value As Integer = If(Index < 23, Frame(Index), 0)
            For Bit As Integer = 7 To 0 Step -1
                Dim Top As Boolean = (Register And &H8000) <> 0
                Register = ((Register << 1) And &HFFFF) Or ((Value >> Bit) And 1)
                If Top Then Register = Register Xor &H1021
            Next
        Next
        Return Register
    End Function

End Module
