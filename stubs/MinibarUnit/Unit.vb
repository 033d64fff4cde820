' Stand-in for the MiniBar unit, a device that is not rebuilt here. It answers the serial protocol
' as the program uses it on one end of a pseudo-terminal pair, keeps what is written to it and
' gives it back. Usage: MinibarUnit <line> <hardware version>, e.g. MinibarUnit /tmp/unit 1.30.
' Pours made at the unit are typed on standard input, one a line: "L n s" pours liquid n at pour
' size s, "C n s" cocktail n; "OFF" and "ON" work its power switch.
Imports System.IO
Imports System.Threading

Module Unit
    Const ACK As Byte = 6
    Const NAK As Byte = 21

    Dim Line As FileStream
    Dim Version As String
    ReadOnly Gate As New Object
    Dim UnitName(25) As Byte
    Dim Serial(9) As Byte
    Dim Pos(4) As Byte
    Dim BasePour As Byte
    ReadOnly Liquids(16)() As Byte
    ReadOnly Cocktails(48)() As Byte
    ReadOnly Tables As New Dictionary(Of Char, Byte())
    ReadOnly Tally(255) As Integer
    Dim Calibrating As Boolean
    Dim PoweredOff As Boolean

    ' Frame lengths, command included, of what the program writes.
    ReadOnly Frames As New Dictionary(Of String, Integer) From {
        {">V", 2}, {">s", 2}, {">S", 13}, {"@n", 2}, {"@N", 28}, {"@p", 2}, {"@P", 8}, {"@z", 2}, {"@Z", 3},
        {"@l", 3}, {"@L", 64}, {"@k", 3}, {"@K", 154}, {"@b", 3}, {"@B", 132}, {"@t", 2}, {"@T", 2}, {"@C", 3}, {"@X", 5}}

    Sub Main(ByVal args() As String)
        Line = New FileStream(args(0), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        Version = args(1)
        For n = 1 To 16
            Liquids(n) = Enumerable.Repeat(CByte(255), 60).ToArray()
        Next
        For n = 1 To 48
            Cocktails(n) = Enumerable.Repeat(CByte(255), 150).ToArray()
        Next
        For Each m In "NRFf"
            Tables(m) = Enumerable.Repeat(CByte(255), 128).ToArray()
        Next
        Dim pours As New Thread(AddressOf ReadPours) With {.IsBackground = True}
        pours.Start()

        Dim pending As New List(Of Byte)
        Dim chunk(4095) As Byte
        Do
            Dim count = Line.Read(chunk, 0, chunk.Length)
            If count = 0 Then Thread.Sleep(10) : Continue Do
            If PoweredOff Then Continue Do
            pending.AddRange(chunk.Take(count))
            SyncLock Gate
                Do While pending.Count >= 2
                    Dim length As Integer
                    If Not Frames.TryGetValue(Chr(pending(0)) & Chr(pending(1)), length) Then
                        pending.RemoveAt(0)
                    ElseIf pending.Count < length Then
                        Exit Do
                    Else
                        Answer(pending.Take(length).ToArray())
                        pending.RemoveRange(0, length)
                    End If
                Loop
            End SyncLock
        Loop
    End Sub

    Private Sub Answer(ByVal f() As Byte)
        Select Case Chr(f(0)) & Chr(f(1))
            Case ">V"
                Send(Text.Encoding.ASCII.GetBytes("MINIBAR V" & Version))
            Case ">s"
                Send(WithXor(Serial))
            Case ">S"
                If Store(f, 2, Serial) Then Send(ACK)
            Case "@n"
                Send(UnitName)
            Case "@N"
                If Store(f, 2, UnitName) Then Send(ACK)
            Case "@p"
                Send(Pos)
            Case "@P"
                If Store(f, 2, Pos) Then Send(ACK)
            Case "@z"
                Send(BasePour)
            Case "@Z"
                BasePour = f(2)
                Send(ACK)
            Case "@l", "@k"
                Dim slots = If(f(1) = AscW("l"), Liquids, Cocktails)
                If f(2) >= 1 AndAlso f(2) < slots.Length Then Send(WithXor(slots(f(2)))) Else Send(NAK)
            Case "@L", "@K"
                Dim slots = If(f(1) = AscW("L"), Liquids, Cocktails)
                If f(2) >= 1 AndAlso f(2) < slots.Length AndAlso Store(f, 3, slots(f(2))) Then Send(ACK) Else Send(NAK)
            Case "@b"
                If Tables.ContainsKey(Chr(f(2))) Then Send(Tables(Chr(f(2))))
            Case "@B"
                If Tables.ContainsKey(Chr(f(2))) AndAlso Store(f, 3, Tables(Chr(f(2)))) Then Send(ACK) Else Send(NAK)
            Case "@t"
                Dim counts(511) As Byte
                For i = 0 To 255
                    counts(2 * i) = CByte(Tally(i) Mod 256)
                    counts(2 * i + 1) = CByte(Tally(i) \ 256 Mod 256)
                Next
                Send(WithXor(counts))
            Case "@T"
                Array.Clear(Tally, 0, Tally.Length)
                Send(ACK)
            Case "@C"
                Calibrating = f(2) = 1
                Send(ACK)
            Case "@X"
                If f(2) < 1 OrElse f(2) > 16 Then Send(NAK) : Exit Select
                Dim ms = f(3) * 256 + f(4)
                Dim ps = Enumerable.Range(1, 4).FirstOrDefault(Function(s) Word(Liquids(f(2)), 27 + (s - 1) * 8 + 6) = ms)
                Send(ACK)
                Pour(False, f(2), Math.Max(ps, 1))
        End Select
    End Sub

    ''' <summary>
    ''' Checks the frame's XOR from start to its last byte and keeps the bytes between in target.
    ''' </summary>
    Private Function Store(ByVal f() As Byte, ByVal start As Integer, ByVal target() As Byte) As Boolean
        Dim sum As Byte = 0
        For i = start To f.Length - 2
            sum = sum Xor f(i)
        Next
        If sum <> f(f.Length - 1) Then
            Send(NAK)
            Return False
        End If
        Array.Copy(f, start, target, 0, Math.Min(target.Length, f.Length - 1 - start))
        Return True
    End Function

    Private Function WithXor(ByVal data() As Byte) As Byte()
        Dim sum As Byte = 0
        For Each b In data
            sum = sum Xor b
        Next
        Return data.Concat({sum}).ToArray()
    End Function

    Private Function Word(ByVal record() As Byte, ByVal at As Integer) As Integer
        Return record(at) + 256 * record(at + 1)
    End Function

    Private Sub Send(ParamArray data() As Byte)
        Line.Write(data, 0, data.Length)
        Line.Flush()
    End Sub

    ''' <summary>
    ''' A pour made at the unit: counted in the tallies, or in calibration mode a liquid pour sends
    ''' liquid, pour size, pour time and requested amount instead.
    ''' </summary>
    Private Sub Pour(ByVal cocktail As Boolean, ByVal n As Integer, ByVal ps As Integer)
        Dim slots = If(cocktail, Cocktails, Liquids)
        If n < 1 OrElse n >= slots.Length OrElse ps < 1 OrElse ps > 4 OrElse slots(n)(0) = 255 Then
            Console.Error.WriteLine("no such item or pour size")
        ElseIf Calibrating AndAlso Not cocktail Then
            Dim at = 27 + (ps - 1) * 8
            Send(CByte(n), CByte(ps), Liquids(n)(at + 6), Liquids(n)(at + 7), Liquids(n)(at + 4), Liquids(n)(at + 5))
        Else
            Tally(((If(cocktail, 16, 0) + n - 1) * 4) + ps - 1) += 1
        End If
    End Sub

    Private Sub ReadPours()
        Do
            Dim typed = Console.ReadLine()
            If typed Is Nothing Then Exit Do
            If {"OFF", "ON"}.Contains(typed.Trim().ToUpper()) Then PoweredOff = typed.Trim().ToUpper() = "OFF" : Continue Do
            Dim parts = typed.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            If parts.Length = 3 AndAlso "LC".Contains(parts(0).ToUpper()) Then
                SyncLock Gate
                    Pour(parts(0).ToUpper() = "C", CInt(parts(1)), CInt(parts(2)))
                End SyncLock
            End If
        Loop
    End Sub
End Module
