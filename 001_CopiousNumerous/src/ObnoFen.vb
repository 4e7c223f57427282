' Reads a seekable file one bit at a time and packs the bits into arrays that can be decoded as
' numbers or text. IOBitReader caches the last byte read from its FileStream, along with the
' stream position just after it. It then walks a rank through that byte's bits in either order,
' and ReadBits repeats ReadBit to fill a BitArray or a BitArrayContinuous. BitArrayContinuous
' keeps index 0 as the most significant bit of the first byte, and GetValue and GetString decode
' 1-based position ranges into numbers and characters. The FileStream property must be set first;
' until then FSReady is False and the seek and read functions return their default values.
Imports System.IO

Public Class IOBitReader


    Private _FS As FileStream
    Private _BitPosition As Int64
    Private _BytePosition As Int64
    ''' <summary>
    ''' Index into a System.Collections.BitArray of the current byte, where 0 is the 1 bit and 7 the
    ''' 128 bit; it starts at 7 because the default order, value 0, is bro128to1.
    ''' </summary>
    Private _BitRank As Int64 = 7
    Private _BitReadType As BitReadOrder

    Public Enum BitReadOrder
        bro1to128 = 1
        bro128to1 = 0
    End Enum

    Public Property FileStream() As FileStream
        Set(ByVal Value As FileStream)
            _FS = Value
        End Set
        Get
            FileStream = _FS
        End Get
    End Property
    Public Property BitReadType() As BitReadOrder
        Set(ByVal Value As BitReadOrder)
            ' Mirroring keeps the offset into the byte's read sequence: rank 7, the first bit read
            ' in 128-to-1 order, becomes rank 0, the first bit read in 1-to-128 order.
            If Value <> _BitReadType Then _BitRank = _BitRank Xor 7
            _BitReadType = Value
        End Set
        Get
            BitReadType = _BitReadType
        End Get
    End Property
    Private ReadOnly Property FSReady() As Boolean
        Get
            ' Any exception, such as when no stream has been assigned, is swallowed and the
            ' property keeps its default of False.
            Try
                FSReady = FileStream.CanRead And FileStream.CanSeek

            Catch

            End Try
        End Get
    End Property

    Public ReadOnly Property BitPosition() As Int64
        Get
            BitPosition = _BitPosition
        End Get
    End Property

    Public ReadOnly Property BytePosition() As Int64
        Get
            BytePosition = _BytePosition
        End Get
    End Property
    Public ReadOnly Property BitRank() As Int64
        Get
            BitRank = _BitRank
        End Get
    End Property
    ''' <summary>
    ''' Returns the position from FileStream.Seek, or 0 when not ready or on an exception; BitRank,
    ''' BitPosition and the cached byte are left as they are.
    ''' </summary>
    Public Function SeekByte(ByVal SeekPos As Int64, ByVal SeekOffset As SeekOrigin) As Int64

        If FSReady Then


            Try
                SeekByte = FileStream.Seek(SeekPos, SeekOffset)


            Catch

            End Try

        End If
    End Function
    Public Function SeekBit(ByVal SeekPos As Int64, ByVal SeekOffset As SeekOrigin) As Int64
        If FSReady Then

            Dim SeekBytePos As Int64

            'Ok, I want to masively bit shift into position.
            ' I will move to the byte that holds the bit, drop the cached byte so ReadBit reads
            ' this one, then determine where in my bit shift stream I belong.
            SeekBytePos = Int(SeekPos / 8)
            FileStream.Seek(SeekBytePos, SeekOffset)
            _BytePosition = FileStream.Position
            mLastBytePosRead = -1

            ' Example: SeekPos 19 gives byte 2 and rank 3, which becomes 4 in 128-to-1 order, the
            ' fourth bit read from that byte.
            _BitRank = SeekPos - SeekBytePos * 8
            ' The rank counts from the 1 bit, so the 128-to-1 order mirrors it (Xor 7 is 7 - rank).
            If BitReadType = BitReadOrder.bro128to1 Then _BitRank = _BitRank Xor 7
            If SeekOffset = SeekOrigin.Begin Then _BitPosition = SeekPos
            If SeekOffset = SeekOrigin.Current Then _BitPosition = _BitPosition + SeekPos
            If SeekOffset = SeekOrigin.End Then _BitPosition = FileStream.Length - 1 + SeekPos

        End If
    End Function
    Dim mLastBytePosRead As Int64 = -1
    Dim mLastByteRead As Byte
    Public Function ReadBit(Optional ByVal AdvanceBitPos As Boolean = True) As Boolean
        Dim BS As System.Collections.BitArray
        Dim bb() As Byte
        Dim b As Byte
        If Not FSReady Then Exit Function
        ReDim bb(0)
        ' This parses as (mLastBytePosRead = Position) = False, so a byte is read only when the
        ' stream has moved off the position recorded after the cached byte; otherwise the cached
        ' byte is reused without touching the stream.
        If mLastBytePosRead = FileStream.Position = False Then
            b = FileStream.ReadByte
            bb(0) = b
            BS = New System.Collections.BitArray(bb)
            mLastByteRead = b
            mLastBytePosRead = FileStream.Position
        Else
            bb(0) = mLastByteRead
            BS = New System.Collections.BitArray(bb)

        End If

        ' The bit returned is the one at the rank before advancing; with AdvanceBitPos False it is
        ' only peeked, though a first peek into a byte still consumes that byte from the stream
        ' into the cache.
        Dim RankRead As Integer = _BitRank
        _BitPosition += IIf(AdvanceBitPos, 1, 0)
        If BitReadType = BitReadOrder.bro128to1 Then
            _BitRank += IIf(AdvanceBitPos, -1, 0)

            ' Passing the last bit resets the rank and sets the marker to -1 so the next call
            ' reads the following byte. Example: with byte &HA0 in 128-to-1 order, ranks 7, 6, 5
            ' return True, False, True.
            If _BitRank < 0 Then
                _BitRank = 7
                mLastBytePosRead = -1

            End If
        Else
            _BitRank += IIf(AdvanceBitPos, 1, 0)

            If _BitRank > 7 Then
                _BitRank = 0
                mLastBytePosRead = -1

            End If
        End If

        ReadBit = BS(RankRead)

    End Function

    ''' <summary>
    ''' An Int64 count selects this overload. Bits are stored in read order, and bits past the end
    ''' of the file stay False. Any exception returns Nothing, including a zero count, which fails
    ''' when writing BA(0).
    ''' </summary>
    Public Function ReadBits(ByVal NumberOfBits As Int64, Optional ByVal BitSeekPos As Int64 = -1, Optional ByVal SeekPosOffset As SeekOrigin = SeekOrigin.Begin) As System.Collections.BitArray
        If Not FSReady Then Exit Function

        If BitSeekPos > -1 Then SeekBit(BitSeekPos, SeekPosOffset)
        Try

            Dim BA As New System.Collections.BitArray(NumberOfBits)
            Dim I As Int64 = 0

            ' The Or keeps reading through the last byte of the file, whose bits are still cached
            ' while Position equals Length.
            While FileStream.Position < FileStream.Length Or mLastBytePosRead = FileStream.Position
                BA(I) = ReadBit(True)
                I += 1
                If I >= NumberOfBits Then Exit While
            End While
            ReadBits = BA

        Catch

        End Try

    End Function

    ''' <summary>
    ''' An Integer count selects this overload, which fills a BitArrayContinuous in the same way.
    ''' </summary>
    Public Function ReadBits(ByVal NumberOfBits As Integer, Optional ByVal BitSeekPos As Int64 = -1, Optional ByVal SeekPosOffset As SeekOrigin = SeekOrigin.Begin) As BitArrayContinuous
        If Not FSReady Then Exit Function

        If BitSeekPos > -1 Then SeekBit(BitSeekPos, SeekPosOffset)
        Try

            Dim BA As New BitArrayContinuous(NumberOfBits)

            Dim I As Int64 = 0

            While FileStream.Position < FileStream.Length Or mLastBytePosRead = FileStream.Position
                BA(I) = ReadBit(True)
                I += 1
                If I >= NumberOfBits Then Exit While
            End While
            ReadBits = BA

        Catch

        End Try

    End Function

    Public Sub ReadBits(ByVal BAC() As BitArrayContinuous)
        For I As Int64 = BAC.GetLowerBound(0) To BAC.GetUpperBound(0)
            ' CInt selects the BitArrayContinuous overload. Each element must already exist and is
            ' replaced by a new array of its own length, filled from consecutive bits.
            BAC(I) = ReadBits(CInt(BAC(I).Length))
        Next
    End Sub

End Class

Public Class BitArrayContinuous
    Private Bits As System.Collections.BitArray
    ''' <summary>
    ''' Holds 32 symbols, so a 5-bit chunk maps to one; index 0 is never used because a zero chunk
    ''' ends GetString.
    ''' </summary>
    Public Alphabit As String = ".; -()ABCDEFGHIJKLMNOPQRSTUVWXYZ"

    ''' <summary>
    ''' Refers to the same BitArray as Bits, so changes through either are shared.
    ''' </summary>
    Public Exposed As System.Collections.BitArray


    ''' <summary>
    ''' Example: bytes {&amp;H01, &amp;H80} give BitString "0000000110000000".
    ''' </summary>
    Public Sub New(ByVal Buffer() As Byte)
        Bits = New System.Collections.BitArray(Buffer.Length * 8)
        Dim I As Int64
        Dim J As Int64
        Dim K As Int64 = Bits.Length - 1
        For I = Buffer.GetUpperBound(0) To Buffer.GetLowerBound(0) Step -1
            J = 0
            Do
                Bits.Set(K, CBool(Math.Pow(2, J) And Buffer(I)))
                K -= 1
                J += 1
            Loop While J < 8
        Next
        Exposed = Bits
    End Sub


    Public Sub New(ByVal Length As Integer)
        Bits = New System.Collections.BitArray(Length)
        Exposed = Bits
    End Sub

    Public Sub New(ByVal Values() As Boolean)
        Bits = New System.Collections.BitArray(Values.Length)
        For I As Int64 = Bits.Length - 1 To 0 Step -1
            Bits.Set(I, Values(I))
        Next
        Exposed = Bits
    End Sub
    Public Sub New(ByVal Values() As Integer)
        Bits = New System.Collections.BitArray(Values.Length)
        For I As Int64 = Bits.Length - 1 To 0 Step -1
            Bits.Set(I, Values(I) <> 0)
        Next
        Exposed = Bits
    End Sub

    ''' <summary>
    ''' A BitArray built from bytes holds each byte's 1 bit first, so mirroring each group of eight
    ''' gives the MSB-first layout of the byte constructor; the length is taken as a multiple of
    ''' eight.
    ''' </summary>
    Public Sub New(ByVal vbBitArray As System.Collections.BitArray)
        Bits = New System.Collections.BitArray(vbBitArray.Length)
        Dim wi As Integer = 8
        Dim k As Long
        Dim l As Long
        For l = 0 To vbBitArray.Length - 1 Step wi
            For k = 0 To wi - 1
                Bits(l + k) = vbBitArray(l + (wi - 1) - k)
            Next
        Next
        Exposed = Bits
    End Sub


    Default Public Property [Get](ByVal Index As Int64) As Boolean
        Get
            Return Bits(Index)
        End Get
        Set(ByVal value As Boolean)
            Bits(Index) = value
        End Set
    End Property

    Public ReadOnly Property Length() As Int64
        Get
            Return Bits.Length
        End Get
    End Property

    ''' <summary>
    ''' An empty array returns Nothing rather than an empty string.
    ''' </summary>
    Public Function BitString() As String
        For I As Int64 = 0 To Bits.Length - 1
            BitString &= IIf(Bits(I), "1", "0")
        Next
        Return BitString
    End Function
    ''' <summary>
    ''' Positions are 1-based and inclusive; the bit at StartBit has weight 1 and weights double
    ''' toward EndBit, in either direction. Example: for "00000101", GetValue(8, 1) reads indices 7
    ''' down to 0 and gives 1 + 4 = 5.
    ''' </summary>
    Public Function GetValue(ByVal StartBit As Int64, ByVal EndBit As Int64) As Decimal
        Dim INC As Integer = IIf(StartBit > EndBit, -1, 1)

        Dim J As Int64 = 0
        For I As Int64 = StartBit - 1 To EndBit - 1 Step INC
            If Bits(I) Then GetValue += Math.Pow(2, J)
            J += 1
        Next
    End Function

    ''' <summary>
    ''' Unset bounds become Length and 1, and a BitLen outside 1..8 becomes 8. Chunks are read
    ''' from StartBit toward EndBit and prepended, and a zero chunk ends the string.
    ''' </summary>
    Public Function GetString(Optional ByVal StartBit As Int64 = -1, Optional ByVal EndBit As Int64 = -1, Optional ByVal BitLen As Integer = 8, Optional ByVal UseAlphaBit As Boolean = False) As String
        If StartBit < 1 Then StartBit = Bits.Length
        If EndBit < 1 Then EndBit = 1
        If BitLen > 8 Or BitLen < 1 Then BitLen = 8
        Dim b As Byte
        Dim INC As Integer = IIf(StartBit > EndBit, -1, 1)
        ' With default bounds and BitLen 8, the first chunk runs from position Length down to
        ' Length-7, with Length as its 1 bit. Example: bytes {&H41, &H42} decode "B", then prepend
        ' "A", giving "AB". A trailing zero byte therefore returns Nothing at once.
        For I As Int64 = StartBit - 1 To EndBit - 1 Step (INC * BitLen)
            b = GetValue(I + 1, (I + 1) + ((BitLen - 1) * INC))

            If b > 0 Then
                If UseAlphaBit = False Then
                    GetString = Chr(b) & GetString
                Else
                    GetString = Alphabit.Substring(b, 1) & GetString

                End If
            Else
                Exit For
            End If
        Next

    End Function

End Class
