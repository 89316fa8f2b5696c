Imports RenleTro.GS1
Imports RenleTro.RFID.EPCglobal.TDS
Imports RenleTro.Utility
Imports System.Text.RegularExpressions


<CLSCompliant(False)> Public Class Tag96SGTIN
    Inherits EPCTag

    ''' <summary>
    ''' Only the nine-argument constructor sets this. Instances from the five-argument or Gen2
    ''' constructors leave it Nothing.
    ''' </summary>
    Public SGTIN96Tag As SGTIN96

    ''' <summary>
    ''' Every member fits the 3-bit filter field, which accepts 0 to 7.
    ''' </summary>
    Public Enum FilterValues As Byte
        AllOthers = 0
        PointofSaleTradeItem = 1
        FullCaseforTransport = 2
        _Reserved = 3
        InnerPackTradeItemGrouping = 4
        _Reserved_5 = 5
        UnitLoad = 6
        UnitNotIntendedForIndividualSale = 7
    End Enum


    Private Shared MinFilterValueShift As Byte
    Private Shared MinPartitionValueShift As Byte


    Private Shared MinPlantValueShift As UInt64
    Private Shared MinLineValueShift As UInt64

    Private MivivioSGTIN As New EPCBitSet(38)

    ''' <summary>
    ''' The SGTIN-96 header byte defined by the GS1 Tag Data Standard. It is passed to the base
    ''' constructor with the 96-bit length.
    ''' </summary>
    Public Const HeaderValue As Byte = &H30S
    Public Const EncodingLength As Integer = 96
    Public Const UriEPCTagType As String = "sgtin-96"
    Public Const UriPureIdType As String = "sgtin"
    ''' <summary>
    ''' Regex Pattern string for the Filter value
    ''' </summary>
    Protected Const RegexPattern_FilterValue As String = "[0-7]"
    ''' <summary>
    ''' Regex Pattern string for the CompanyPrefix and ItemReference values
    ''' </summary>
    Protected Const RegexPattern_CompanyPrefix_AND_ItemReference As String = "([0-9]{12}\.[0-9]{1}" _
                                                                           & "|[0-9]{11}\." _
                                                                           & "[0-9]{2}" _
                                                                           & "|[0-9]{10}\." _
                                                                           & "[0-9]{3}" _
                                                                           & "|[0-9]{9}\." _
                                                                           & "[0-9]{4}" _
                                                                           & "|[0-9]{8}\." _
                                                                           & "[0-9]{5}" _
                                                                           & "|[0-9]{7}\." _
                                                                           & "[0-9]{6}" _
                                                                           & "|[0-9]{6}\." _
                                                                           & "[0-9]{7})"

    ''' <summary>
    ''' Regex Pattern string for the SerialNumber value
    ''' </summary>
    Protected Const RegexPattern_SerialNumber As String = "(0|[1-9][0-9]{0,11})"
    ''' <summary>
    ''' Regex Pattern string for matching the "body" of an "sgtin-96" Uri 
    ''' </summary>
    Public Const UriEPCTagBodyRegexPattern As String = RegexPattern_FilterValue _
                                                       & "\." _
                                                       & RegexPattern_CompanyPrefix_AND_ItemReference _
                                                       & "\." _
                                                       & RegexPattern_SerialNumber
    ''' <summary>
    ''' Regex Pattern string for matching an entire EPC tag encoding Uri
    ''' </summary>
    Public Const UriEPCTagEncodingRegexPattern As String = "^urn:epc:tag:sgtin-96:" _
                                                           & UriEPCTagBodyRegexPattern _
                                                           & "$"
    Public Const MinFilterValue As Byte = 0
    Public Const MaxFilterValue As Byte = 7

    Public Const MinPartitionValue As Byte = 0
    Public Const MaxPartitionValue As Byte = 6

    Public Const MinCompanyPrefix As UInt64 = 0UL
    Public Const MinItemReference As UInt64 = 0UL
    Public Const MinSerialNumber As UInt64 = &H0UL
    ''' <summary>
    ''' 2^38 - 1 = 274877906943, the largest value the 38-bit serial field (bits 37..0) can
    ''' hold.
    ''' </summary>
    Public Const MaxSerialNumber As UInt64 = &H3FFFFFFFFFUL
    Public Const NumBits As Integer = 96
    Public Const EncodingScheme As String = "SGTIN-96"
    Public Const UriTagType As String = "sgtin-96"
    ''' <summary>
    ''' The plant field is 3 bits wide, but only 0 to 3 is passed as the allowed range.
    ''' </summary>
    Public Const MinPlantValue As UInt16 = 0
    Public Const MaxPlantValue As UInt16 = 3

    Public Const MinLineValue As UInt16 = 0
    Public Const MaxLineValue As UInt16 = 7

    ''' <summary>
    ''' Year is stored as an offset from 2021 in 7 bits, so 0 to 127 covers the years 2021 to
    ''' 2148.
    ''' </summary>
    Public Const MinYearValue As Integer = 0
    Public Const MaxYearValue As Integer = 127
    ''' <summary>
    ''' Day of year uses 9 bits with 1 to 366 allowed. Zero is outside the range because RunDate
    ''' treats DOY 1 as 1 January.
    ''' </summary>
    Public Const MinDOYValue As Integer = 1
    Public Const MaxDOYValue As Integer = 366

    ''' <summary>
    ''' Minimum value for the ItemReference  property.
    ''' </summary>
    Public Const MinReferenceNumber As UInt64 = 0UL
    ''' <summary>
    ''' Maximum value for the ItemReference property.
    ''' </summary>
    Public Const MaxReferenceNumber As UInt64 = &HFFFFUL

    ''' <summary>
    ''' Total number of bits used for coding the CompanyPrefix and ItemReference values
    ''' on the SGTIN-96 tag
    ''' </summary>
    Protected Const TotalDataBits As Integer = 44
    ''' <summary>
    ''' Total number of digits used for coding the CompanyPrefix and ItemReference values
    ''' on the SGTIN-96 tag
    ''' </summary>
    Protected Const TotalDataDigits As Integer = 13

    ''' <summary>
    ''' Partition must be set before CompanyPrefix and ItemReference. Changing it clears both,
    ''' and their bit widths depend on it.
    ''' </summary>
    Public Sub New(ByVal FilterValue As Byte, ByVal PartitionValue As Byte, ByVal CompanyPrefix As UInt64, ByVal ItemReference As UInt64, ByVal SerialNumber As UInt64)
        MyBase.New(EncodingLength, HeaderValue)
        Me.FilterValue = FilterValue
        Me.PartitionValue = PartitionValue
        Me.CompanyPrefix = CompanyPrefix
        Me.ItemReference = ItemReference
        Me.SerialNumber = SerialNumber
    End Sub

    ''' <summary>
    ''' Plant through RefVal are all written into serial bits 37..0. CInt(RefVal) throws
    ''' OverflowException above Int32.MaxValue.
    ''' </summary>
    Public Sub New(ByVal FilterValue As Byte, ByVal PartitionValue As Byte, ByVal CompanyPrefix As UInt64, ByVal ItemReference As UInt64, ByVal Plant As UInt16, ByVal Line As UInt16, ByVal Year As UInt16, ByVal DOY As UInt16, ByVal RefVal As UInt64)
        MyBase.New(EncodingLength, HeaderValue)
        Me.FilterValue = FilterValue
        Me.PartitionValue = PartitionValue
        Me.CompanyPrefix = CompanyPrefix
        Me.ItemReference = ItemReference
        Me.Plant = Plant
        Me.Line = Line
        Me.Year = Year
        Me.DOY = DOY
        ReferenceNumber = CInt(RefVal)
        SGTIN96Tag = New SGTIN96(FilterValue, PartitionValue, CompanyPrefix, ItemReference, SerialNumber)
    End Sub

    Public Property FilterValue() As Byte
        Get
            Return CByte(MyBase.GetEPCField("Filter", 87, 85, MinFilterValue, MaxFilterValue))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetEPCField("Filter", 87, 85, MinFilterValue, MaxFilterValue, value)
        End Set
    End Property

    Property PartitionValue() As Byte
        Get
            Return CType(MyBase.GetEPCField("Partition", 84, 82, MinPartitionValue, MaxPartitionValue), Byte)
        End Get
        Protected Set(ByVal value As Byte)
            ' Both fields are cleared while the old partition still sets their bit ranges, so
            ' all old bits are zeroed before the widths change. An unchanged value keeps both
            ' fields.
            If value <> PartitionValue Then
                CompanyPrefix = MinCompanyPrefix
                ItemReference = MinItemReference
                MyBase.SetEPCField("Partition", 84, 82, MinPartitionValue, MaxPartitionValue, value)
            End If
        End Set
    End Property

    Public Property CompanyPrefix() As UInt64
        Get
            ' Prefix runs from bit 81 down to 82 - width. For example, partition 5 (24 bits)
            ' uses bits 81..58, leaving 57..38 (20 bits) for the item reference.
            Return MyBase.GetEPCField("CompanyPrefix", 81, 82 - CompanyPrefixNumBits, MinCompanyPrefix, MaxCompanyPrefix)
        End Get
        Set(ByVal value As UInt64)
            MyBase.SetEPCField("CompanyPrefix", 81, 82 - CompanyPrefixNumBits, MinCompanyPrefix, MaxCompanyPrefix, value)
        End Set
    End Property

    Public Property ItemReference() As UInt64
        Get
            Return MyBase.GetEPCField("ItemReference", 81 - CompanyPrefixNumBits, 38, MinItemReference, MaxItemReference)
        End Get
        Set(ByVal value As UInt64)
            MyBase.SetEPCField("ItemReference", 81 - CompanyPrefixNumBits, 38, MinItemReference, MaxItemReference, value)
        End Set
    End Property

    ''' <summary>
    ''' This covers the same bits as Plant, Line, Year, DOY and ReferenceNumber together.
    ''' Writing it replaces all five.
    ''' </summary>
    Public Property SerialNumber() As UInt64
        Get
            Return MyBase.GetEPCField("SerialNumber", 37, 0, MinSerialNumber, MaxSerialNumber)
        End Get
        Set(ByVal value As UInt64)
            MyBase.SetEPCField("SerialNumber", 37, 0, MinSerialNumber, MaxSerialNumber, value)
        End Set
    End Property

    Public ReadOnly Property MaxCompanyPrefix() As UInt64
        Get
            Return GetMaxCompanyPrefix(PartitionValue)
        End Get
    End Property

    Public ReadOnly Property CompanyPrefixNumBits() As Integer
        Get
            Return GetCompanyPrefixNumBits(PartitionValue)
        End Get
    End Property

    Public ReadOnly Property CompanyPrefixLength() As Integer
        Get
            Return GetCompanyPrefixLength(PartitionValue)
        End Get
    End Property

    Public ReadOnly Property MaxItemReference() As UInt64
        Get
            Return GetMaxItemReference(PartitionValue)
        End Get
    End Property

    Public ReadOnly Property ItemReferenceNumBits() As Integer
        Get
            Return GetItemReferenceNumBits(PartitionValue)
        End Get
    End Property

    Public ReadOnly Property ItemReferenceLength() As Integer
        Get
            Return GetItemReferenceLength(PartitionValue)
        End Get
    End Property

    Public Property Plant() As UInt16
        Get
            Return CUShort(MyBase.GetEPCField("Plant", 37, 35, MinPlantValue, MaxPlantValue))
        End Get
        Set(ByVal value As UInt16)
            MyBase.SetEPCField("Plant", 37, 35, MinPlantValue, MaxPlantValue, value)
        End Set
    End Property

    Public Property Line() As UInt16
        Get
            Return CUShort(MyBase.GetEPCField("Line", 34, 32, MinLineValue, MaxLineValue))
        End Get
        Set(ByVal value As UInt16)
            MyBase.SetEPCField("Line", 34, 32, MinLineValue, MaxLineValue, value)
        End Set
    End Property

    Public Property Year() As UInt16
        Get
            ' Adds back the 2021 offset. In the setter, value - 2021 is an Integer, so years
            ' before 2021 make CULng throw OverflowException.
            Return CUShort(MyBase.GetEPCField("Year", 31, 25, MinYearValue, MaxYearValue) + 2021L)
        End Get
        Set(ByVal value As UInt16)
            MyBase.SetEPCField("Year", 31, 25, MinYearValue, MaxYearValue, CULng(value - 2021))
        End Set
    End Property

    Public Property DOY() As UInt16
        Get
            Return CUShort(MyBase.GetEPCField("DOY", 24, 16, MinDOYValue, MaxDOYValue))
        End Get
        Set(ByVal value As UInt16)
            MyBase.SetEPCField("DOY", 24, 16, MinDOYValue, MaxDOYValue, value)
        End Set
    End Property

    Public Property ReferenceNumber() As Integer
        Get
            Return CInt(MyBase.GetEPCField("ReferenceNumber", 15, 0, MinReferenceNumber, MaxReferenceNumber))
        End Get
        Set(ByVal value As Integer)
            ' A negative value makes CULng throw OverflowException.
            MyBase.SetEPCField("ReferenceNumber", 15, 0, MinReferenceNumber, MaxReferenceNumber, CULng(value))
        End Set
    End Property

    Public Property RunDate As DateTime
        Get
            ' DOY is one-based. For example, Year 2024 with DOY 60 gives 29 February 2024.
            Return New DateTime(Year, 1, 1).AddDays(DOY - 1)
        End Get
        Set(ByVal value As DateTime)
            ' Only the date is kept. The time of day is dropped when split into Year and DOY.
            Year = CUShort(value.Year)
            DOY = CUShort(value.DayOfYear)
        End Set
    End Property

    Public ReadOnly Property UniqueData As String
        Get
            ' Eight decimal fields separated by dots, with no padding. Year is the full
            ' calendar year, not the stored offset.
            Return String.Format("{0}.{1}.{2}.{3}.{4}.{5}.{6}.{7}",
                                 FilterValue.ToString,
                                 CompanyPrefix.ToString,
                                 ItemReference.ToString,
                                 Plant.ToString,
                                 Line.ToString,
                                 Year.ToString,
                                 DOY.ToString,
                                 ReferenceNumber.ToString
                           )
        End Get
    End Property
    Public Shadows ReadOnly Property GetTagUriString
        Get
            Dim TagstringSerialNbr As String = Plant.ToString + Line.ToString + Year.ToString.PadLeft(3, "0") + DOY.ToString.PadLeft(3, "0") + SerialNumber.ToString.PadLeft(5, "0")
            ' Pads prefix and item reference to the digit counts of the tag's partition.
            Return String.Format("{0}.{1}.{2}.{3}", FilterValue.ToString, CompanyPrefix.ToString.PadLeft(CompanyPrefixLength, "0"), ItemReference.ToString.PadLeft(ItemReferenceLength, "0"), SerialNumber)
        End Get
    End Property

    Public Overrides Function GetHexStringFull() As String
        Return MyBase.GetHexStringFull
    End Function

    Protected Shared Sub ThrowUriInvalidEx(ByVal EncodingScheme As String, ByVal Uri As String)
        Dim ExceptionMsg As String = String.Format("Uri is an invalid ""{1}"" EPC Tag Encoding Uri ""{0}"".", Uri, EncodingScheme)
        Throw New ArgumentException(ExceptionMsg, Uri)
    End Sub
    ''' <summary>
    ''' Convert an EPC TagEncoding URI into an SGTIN96 EPC tag.
    ''' </summary>
    ''' <param name="Uri">EPC Tag Encoding Uri as defined in the EPC TDS 1.9 std.</param>
    ''' <returns>A conforming SGTIN96 object</returns>
    ''' <remarks></remarks>
    ''' <exception cref="EPCUriInvalidException">Thrown when the Uri 
    ''' is not a valid SGTIN96 encoding Uri.</exception>
    Public Overloads Shared Function ParseEPCTagUri(ByVal Uri As String) As EPCTag

        ' The pattern is anchored at both ends, so the whole string must match. Element 4
        ' after splitting on ':' is the dotted body.
        If Regex.Match(Uri, UriEPCTagEncodingRegexPattern).Success Then

            Dim UriParts As String() = Uri.Split(":")(4).Split(".")

            Dim ParsedFilterValue = CByte(UriParts(0))
            ' Partition comes from the prefix digit count, leading zeros included. For
            ' example, a 7-digit prefix gives partition 5.
            Dim ParsedPartitionValue = LookupPartitionValue(UriParts(1).Length)
            Dim ParsedCompanyPrefix = CULng(UriParts(1))
            Dim ParsedItemReference = CULng(UriParts(2))
            Dim ParsedSerialNumber = CULng(UriParts(3))

            ' Returns an SGTIN96, not a Tag96SGTIN.
            Return New SGTIN96(ParsedFilterValue, ParsedPartitionValue, ParsedCompanyPrefix, ParsedItemReference, ParsedSerialNumber)

        Else
            Throw New EPCUriInvalidException(EncodingScheme, Uri)

        End If


    End Function
    ''' <summary>
    ''' Return the maximum value for the CompanyPrefix given the Partition Value.
    ''' </summary>
    ''' <param name="PartitionValue">SGTIN96 Partition value.</param>
    ''' <returns></returns>
    ''' <remarks>Calculated as 10 to the power of the value returned by GetCompanyPrefixLength.</remarks>
    Public Shared Function GetMaxCompanyPrefix(ByVal PartitionValue As Integer) As UInt64
        ' Computed through Double, which is exact here. Partition 0 gives 10^12 - 1 =
        ' 999999999999, which fits in 40 bits.
        Return CType(10 ^ GetCompanyPrefixLength(PartitionValue), UInt64) - 1UL
    End Function
    ''' <summary>
    ''' Lookup table that returns the number of bits used to encode the CompanyPrefix value based 
    ''' on a given Partition value.
    ''' </summary>
    ''' <remarks>
    ''' Index the array using the Partition value and returns the number of bits used
    ''' </remarks>
    Protected Shared ReadOnly CompanyPrefixNumBitsTable As Integer() = {40, 37, 34, 30, 27, 24, 20}
    ''' <summary>
    ''' Lookup table that returns the number of digits used to encode the CompanyPrefix value based
    ''' on a given Partition value.
    ''' </summary>
    ''' <remarks>Index the array using the Partition value and returns the number of digits used.
    ''' </remarks>
    Protected Shared ReadOnly CompanyPrefixLengthTable As Integer() = {12, 11, 10, 9, 8, 7, 6}
    ''' <summary>
    ''' Return the number of bits required to encode the <paramref name="PartitionValue"/>.
    ''' </summary>
    ''' <param name="PartitionValue"></param>
    ''' <returns></returns>
    ''' <exception cref="EPCFieldOutOfRangeException">Thrown when the supplied Partition Value is outside the 
    ''' range 0 to 6.</exception>
    ''' <remarks><para>The value for the Partition value determines the size in bits of the
    ''' CompanyPrefix and ItemReference values in the SGTIN96 encoding.</para></remarks>
    Public Shared Function GetCompanyPrefixNumBits(ByVal PartitionValue As Integer) As Integer
        ' Checking first turns a bad partition into EPCFieldOutOfRangeException instead of
        ' IndexOutOfRangeException.
        VerifyPartitionValueIsInRange(PartitionValue)
        Return CompanyPrefixNumBitsTable(PartitionValue)
    End Function
    ''' <summary>
    ''' Return the number of digits that encode the CompanyPrefix value given the <paramref name="PartitionValue"/>.
    ''' </summary>
    ''' <param name="PartitionValue"></param>
    ''' <returns></returns>
    ''' <exception cref="EPCFieldOutOfRangeException">Thrown when the supplied Partition Value is outside the 
    ''' range 0 to 6.</exception>
    ''' <remarks><para>The value for the Partition value determines the maximum number
    ''' of digits that can be encoded in the CompanyPrefix value in its decimal format.</para></remarks>
    Public Shared Function GetCompanyPrefixLength(ByVal PartitionValue As Integer) As Integer
        VerifyPartitionValueIsInRange(PartitionValue)
        Return CompanyPrefixLengthTable(PartitionValue)
    End Function
    ''' <summary>
    ''' Return the maximum value for the ItemReference.
    ''' </summary>
    ''' <param name="PartitionValue"></param>
    ''' <returns></returns>
    ''' <exception cref="EPCFieldOutOfRangeException">Thrown when the supplied Partition Value is outside the 
    ''' range 0 to 6.</exception>
    ''' <remarks><para>Calculated as 10 to the power of value returned by GetItemReferenceLength</para></remarks>
    Public Shared Function GetMaxItemReference(ByVal PartitionValue As Integer) As UInt64
        ' Partition 0 allows 1 digit (max 9). Partition 6 allows 7 digits (max 9999999), which
        ' fits in 24 bits.
        Return CType(10 ^ GetItemReferenceLength(PartitionValue), UInt64) - 1UL
    End Function
    ''' <summary>
    ''' Return the number of bits used for the ItemReference value given the PartitionValue
    ''' </summary>
    ''' <param name="PartitionValue"></param>
    ''' <returns></returns>
    ''' <exception cref="EPCFieldOutOfRangeException">Thrown when the supplied Partition Value is outside the 
    ''' range 0 to 6.</exception>
    ''' <remarks><para>Calculated as 44 - NumBits value returned by GetCompanyPrefixNumBits</para></remarks>
    Public Shared Function GetItemReferenceNumBits(ByVal PartitionValue As Integer) As Integer
        VerifyPartitionValueIsInRange(PartitionValue)
        Return TotalDataBits - CompanyPrefixNumBitsTable(PartitionValue)
    End Function
    ''' <summary>
    ''' Return the number of digits used for the ItemReference given the PartitionValue.
    ''' </summary>
    ''' <param name="PartitionValue"></param>
    ''' <returns></returns>
    ''' <exception cref="EPCFieldOutOfRangeException">Thrown when the supplied Partition Value is outside the 
    ''' range 0 to 6.</exception>
    ''' <remarks><para>Calculated as 13 minus the CompanyPrefixLength as returned by
    ''' calling GetCompanyPrefixLength</para></remarks>
    Public Shared Function GetItemReferenceLength(ByVal PartitionValue As Integer) As Integer
        ' The ItemReference length + the Indicator digit is always 13 in total, so we need to match
        ' ValueLength(ItemReference) + 1 = 13 - ValueLength(CompanyPrefix)
        VerifyPartitionValueIsInRange(PartitionValue)
        Return TotalDataDigits - CompanyPrefixLengthTable(PartitionValue)
    End Function

    ''' <summary>
    ''' Expects exactly 7 words: word 0 is the Gen2 PC, and the rest are passed on as the EPC
    ''' words. Nothing or any other length returns Nothing.
    ''' </summary>
    Public Shared Function TryConvertTagDataToTag96SGTIN(ByVal Data As UInt16()) As Tag96SGTIN
        Dim RetTagSGTIN As Tag96SGTIN = Nothing
        If Data Is Nothing Then
        ElseIf 7 <> Data.Length Then
        Else
            Dim Gen2Pc As UInt16 = Data(0)
            Dim EpcData As UInt16() = ArrayEx.GetSubset(Data, 1, 6)
            RetTagSGTIN = TryConvertTagDataToTag96SGTIN(Gen2Pc, EpcData)
        End If
        Return RetTagSGTIN
    End Function

    Public Shared Function TryConvertTagDataToTag96SGTIN(ByVal Gen2PC As UInt16, ByVal EPCData As UInt16()) As Tag96SGTIN
        Dim RetTagSGTIN As Tag96SGTIN = Nothing
        If EPCData Is Nothing Then
        ElseIf 6 <> EPCData.Length Then
        Else
            Dim TestEpc As EPCEncoding = TryConvertTagDataToEPCEncoding(Gen2PC, EPCData)
            ' Any other encoding, or a failed parse, yields Nothing rather than an exception.
            RetTagSGTIN = TryCast(TestEpc, Tag96SGTIN)
        End If
        Return RetTagSGTIN
    End Function

    Public Shared Function TryConvertTagHexToSGTIN(ByVal HexString As String) As SGTIN96

        Dim RetTagSGTIN As SGTIN96 = Nothing
        If String.IsNullOrEmpty(HexString) Then
        Else
            Dim TestEpc As EPCEncoding = Nothing
            Dim ConvSGTIN As SGTIN96 = Nothing
            Try
                TestEpc = TryConvertTagHexToEPCEncoding(HexString)
                If TestEpc Is Nothing Then
                Else
                    ' A result of another type makes CType throw InvalidCastException. That
                    ' exception is caught below, so the method returns Nothing.
                    ConvSGTIN = CType(EPCEncodingFactory.TryConvertTagDataToEPCEncoding(TestEpc.ProtocolControl, TestEpc.GetEPCData), SGTIN96)
                End If
            Catch ex As Exception
            End Try
            If ConvSGTIN Is Nothing Then
            Else
                RetTagSGTIN = ConvSGTIN
            End If
        End If
        Return RetTagSGTIN
    End Function

    Public Shared Function TryConvertTagHexToEPCEncoding(ByVal TagHex As String) As EPCEncoding
        Dim RetTagEpc As EPCEncoding = Nothing
        Try
            Dim TestTagEncoding As EPCEncoding = Nothing
            ' The Boolean result is ignored. The return value is whatever the out argument
            ' holds, Nothing on failure.
            EPCEncodingFactory.TryParseHex(TagHex, TestTagEncoding)
            RetTagEpc = TestTagEncoding
        Catch ex As Exception
            RetTagEpc = Nothing
        End Try

        Return RetTagEpc
    End Function

    Public Shared Function TryConvertTagDataToEPCEncoding(ByVal Gen2PC As UInt16, ByVal EPCData As UInt16()) As EPCEncoding
        Dim RetTagEpc As EPCEncoding = Nothing
        Dim StrData As String
        Try
            ' Builds the PC as four hex digits, a colon, then each EPC word as four hex digits
            ' with no separator. For example, PC 12288 gives "3000:".
            StrData = String.Concat((Gen2PC.ToString("X4")), ":", ArrayEx.AsString(EPCData, "X4", ""))
            Dim TestTagEncoding As EPCEncoding = Nothing
            EPCEncodingFactory.TryParseHex(StrData, TestTagEncoding)
            RetTagEpc = TestTagEncoding
        Catch ex As Exception
            RetTagEpc = Nothing
        End Try
        Return RetTagEpc
    End Function

    ''' <summary>
    ''' Initializes a new instance of the <see cref="Tag96SGTIN"/> class.
    ''' </summary>
    ''' <param name="Gen2PC">Gen2PC field read from a tag in a conforming state.</param>
    ''' <param name="EPCData">EPC data field read from a tag in a conforming state 
    ''' starting at EPC bank word 2..</param>
    ''' <remarks></remarks>
    Protected Friend Sub New(ByVal Gen2PC As UInt16, ByVal EPCData As UInt16())
        MyBase.InitEPCTag(EncodingLength, Gen2PC, EPCData, HeaderValue)
    End Sub

    Protected Overrides ReadOnly Property _EncodingScheme() As String
        Get
            Return Tag96SGTIN.EncodingScheme
        End Get
    End Property


    Protected Overrides ReadOnly Property _UriEPCTagType() As String
        Get
            Return UriEPCTagType
        End Get
    End Property


    Protected Overrides ReadOnly Property _UriPureIdType() As String
        Get
            Return UriPureIdType
        End Get
    End Property


    Public Shared Function LookupPartitionValue(ByVal CompanyPrefixLength As Integer) _
          As Byte
        ' Prefix length 12 gives 0 and 6 gives 6. Lengths above 12 make CByte throw
        ' OverflowException. The URI regex limits lengths to 6 to 12.
        Return CByte(12 - CompanyPrefixLength)
    End Function

    Protected Shared Sub VerifyPartitionValueIsInRange(ByVal PartitionValue As Integer)
        If (MinPartitionValue > PartitionValue) Or PartitionValue > MaxPartitionValue Then
            Throw New EPCFieldOutOfRangeException(EncodingScheme, "Partition", PartitionValue, MinPartitionValue, MaxPartitionValue)
        End If
    End Sub

End Class
