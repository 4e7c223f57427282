Imports System.IO

Public Class BitTests

    <Fact>
    Public Sub TruthTableAddGivesSumAndCarry()
        Dim Numbers As New BigNumber
        ' The string lists the low bit first: 1 + 1 gives sum 0 and carry 1, so it reads 01, while
        ' no carry leaves a single bit.
        Assert.Equal("01", Numbers.TruthTableAdd(True, True).BitString())
        Assert.Equal("1", Numbers.TruthTableAdd(True, False).BitString())
        Assert.Equal("1", Numbers.TruthTableAdd(False, True).BitString())
        Assert.Equal("0", Numbers.TruthTableAdd(False, False).BitString())
    End Sub

    <Fact>
    Public Sub BitArrayContinuousReadsValuesAndStrings()
        ' Each byte is written from its high bit down, so &H80 then &H1 gives a 1, fourteen zeros
        ' and a final 1.
        Assert.Equal("1000000000000001", New BitArrayContinuous(New Byte() {&H80, &H1}).BitString())
        Assert.Equal(6D, New BitArrayContinuous(New Integer() {0, 1, 1, 0}).GetValue(4, 1))
        ' The four bits 0110 read as 6 whether the bounds are given as 4, 1 or as 1, 4.
        Assert.Equal(6D, New BitArrayContinuous(New Integer() {0, 1, 1, 0}).GetValue(1, 4))
        Dim Hi As New BitArrayContinuous(New Byte() {72, 105})
        Assert.Equal("Hi", Hi.GetString())
        ' Bounds of 16 and 1 cover both bytes, and bounds of 8 and 1 cover only the first.
        Assert.Equal("Hi", Hi.GetString(16, 1))
        Assert.Equal("H", Hi.GetString(8, 1))
        ' A zero chunk ends the string.
        Assert.Equal("i", New BitArrayContinuous(New Byte() {0, 105}).GetString())
        ' Five-bit chunks: 6 is "A" and 8 is "C" in Alphabit.
        Assert.Equal("AC", New BitArrayContinuous(New Integer() {0, 0, 1, 1, 0, 0, 1, 0, 0, 0}).GetString(, , 5, True))
    End Sub

    ''' <summary>
    ''' Two overloads let Bits accept either result type of ReadBits, and overload resolution picks
    ''' one by the argument's static type.
    ''' </summary>
    Private Shared Function Bits(ByVal Read As BitArrayContinuous) As String
        Return Read.BitString()
    End Function

    Private Shared Function Bits(ByVal Read As Collections.BitArray) As String
        Dim Text As String = ""
        ' The loop runs from index 0, so the string starts with the first bit read.
        For Each Bit As Boolean In Read
            Text &= IIf(Bit, "1", "0")
        Next
        Return Text
    End Function

    ''' <summary>
    ''' Calls ReadBit Count times, so the reader's position moves on by Count bits.
    ''' </summary>
    Private Shared Function ReadBitsOf(ByVal Reader As IOBitReader, ByVal Count As Integer) As String
        Dim Text As String = ""
        For I As Integer = 1 To Count
            Text &= IIf(Reader.ReadBit(), "1", "0")
        Next
        Return Text
    End Function

    ''' <summary>
    ''' Runs Test on a reader over a file holding 12 34 0F.
    ''' </summary>
    Private Shared Sub OnFile(ByVal Test As Action(Of IOBitReader))
        ' Each call makes a fresh temporary file, so every test starts reading at bit 0.
        Dim Path As String = IO.Path.GetTempFileName()
        File.WriteAllBytes(Path, New Byte() {&H12, &H34, &HF})
        Try
            Using Stream As New FileStream(Path, FileMode.Open, FileAccess.Read)
                ' The Using block closes the stream before Finally deletes the file.
                Test(New IOBitReader With {.FileStream = Stream})
            End Using
        Finally
            File.Delete(Path)
        End Try
    End Sub

    <Fact>
    Public Sub ReadBitFollowsTheOrder()
        ' By default each byte is read from its high bit down: 12 34 hex gives 00010010 00110100.
        OnFile(Sub(Reader) Assert.Equal("0001001000110100", ReadBitsOf(Reader, 16)))
        OnFile(Sub(Reader)
                   Reader.BitReadType = IOBitReader.BitReadOrder.bro1to128
                   ' bro1to128 reads each byte from its low bit up, so 12 hex, which is 00010010,
                   ' comes out as 01001000.
                   Assert.Equal("0100100000101100", ReadBitsOf(Reader, 16))
               End Sub)
        ' A reader with no stream returns False instead of throwing.
        Assert.False(New IOBitReader().ReadBit())
    End Sub

    <Fact>
    Public Sub ReadBitsReadsToTheLastBit()
        OnFile(Sub(Reader) Assert.Equal("000100100011010000001111", Bits(Reader.ReadBits(24))))
        ' The Long overload reads the same 24 bits.
        OnFile(Sub(Reader) Assert.Equal("000100100011010000001111", Bits(Reader.ReadBits(24L))))
        ' Bits past the end stay False.
        OnFile(Sub(Reader) Assert.Equal("00010010001101000000111100000000", Bits(Reader.ReadBits(32))))
        ' Arguments of 8 and 8 return the second byte, so eight bits are skipped before eight are
        ' read.
        OnFile(Sub(Reader) Assert.Equal("00110100", Bits(Reader.ReadBits(8, 8))))
        OnFile(Sub(Reader)
                   Dim Parts() As BitArrayContinuous = {New BitArrayContinuous(4), New BitArrayContinuous(12)}
                   ' The targets are filled in order, each up to its own length: 4 bits and then
                   ' 12, which uses up the first 16 bits.
                   Reader.ReadBits(Parts)
                   Assert.Equal("0001", Parts(0).BitString())
                   Assert.Equal("001000110100", Parts(1).BitString())
               End Sub)
    End Sub

    <Fact>
    Public Sub SeekBitLandsOnTheBitInEitherOrder()
        OnFile(Sub(Reader)
                   ReadBitsOf(Reader, 3)
                   ' The seek lands on bit 11 counted from the start of the file, whatever has
                   ' already been read.
                   Reader.SeekBit(11, SeekOrigin.Begin)
                   Assert.Equal(11L, Reader.BitPosition)
                   ' From bit 11 on, the read gives the last five bits of 34 hex, 10100, then all
                   ' of 0F, 00001111.
                   Assert.Equal("1010000001111", ReadBitsOf(Reader, 13))
                   Reader.SeekBit(0, SeekOrigin.Begin)
                   Assert.Equal("00010010", ReadBitsOf(Reader, 8))
               End Sub)
        OnFile(Sub(Reader)
                   Reader.BitReadType = IOBitReader.BitReadOrder.bro1to128
                   Reader.SeekBit(11, SeekOrigin.Begin)
                   ' In low-bit-first order, 34 hex, 00110100, reads as 00101100, so bits 11 to 15
                   ' give 01100.
                   Assert.Equal("01100", ReadBitsOf(Reader, 5))
               End Sub)
    End Sub
End Class
