' EPC encodings of the GS1 EPC Tag Data Standard (TDS), written from the standard: Gen2 EPC bank
' data (PC word + EPC words), the SGTIN-96 layout, hex and tag URI parsing.
Namespace Global.RenleTro.RFID.EPCglobal.TDS

	''' <summary>
	''' Bits of an EPC, numbered from 0 (last bit) to NumBits - 1 (first bit, the MSB of word 0).
	''' </summary>
	Public Class EPCBitSet
		Private ReadOnly mNumBits As Integer
		Friend ReadOnly Words As UInt16()

		Public Sub New(NumBits As Integer)
			mNumBits = NumBits
			ReDim Words((NumBits + 15) \ 16 - 1)
		End Sub

		Private Function Bit(Index As Integer, ByRef Mask As UInt16) As Integer
			Dim Pos As Integer = mNumBits - 1 - Index
			Mask = CUShort(&H8000 >> (Pos Mod 16))
			Return Pos \ 16
		End Function

		Public Function GetBits(Msb As Integer, Lsb As Integer) As UInt64
			Dim Value As UInt64 = 0, Mask As UInt16
			For i As Integer = Msb To Lsb Step -1
				Dim w As Integer = Bit(i, Mask)
				Value = (Value << 1) Or If((Words(w) And Mask) <> 0, 1UL, 0UL)
			Next
			Return Value
		End Function

		Public Sub SetBits(Msb As Integer, Lsb As Integer, Value As UInt64)
			Dim Mask As UInt16
			For i As Integer = Lsb To Msb
				Dim w As Integer = Bit(i, Mask)
				Words(w) = If(((Value >> (i - Lsb)) And 1UL) <> 0, Words(w) Or Mask, Words(w) And Not Mask)
			Next
		End Sub
	End Class

	''' <summary>
	''' A tag's EPC bank contents: the Gen2 PC word and the EPC words.
	''' </summary>
	Public MustInherit Class EPCEncoding
		Protected mPC As UInt16
		Protected mBits As EPCBitSet

		Protected Sub Init(NumBits As Integer, Gen2PC As UInt16, EPCData As UInt16())
			mBits = New EPCBitSet(NumBits)
			mPC = Gen2PC
			If EPCData IsNot Nothing Then Array.Copy(EPCData, mBits.Words, Math.Min(EPCData.Length, mBits.Words.Length))
		End Sub

		Public ReadOnly Property ProtocolControl As UInt16
			Get
				Return mPC
			End Get
		End Property

		Public Function GetEPCData() As UInt16()
			Return CType(mBits.Words.Clone, UInt16())
		End Function

		''' <summary>EPC words as hex, e.g. 24 digits for 96 bits.</summary>
		Public Function GetHexString() As String
			Return String.Concat(mBits.Words.Select(Function(w) w.ToString("X4")))
		End Function

		''' <summary>PC word, a colon, then the EPC words ("3000:30..."), as TryParseHex reads it.</summary>
		Public Overridable Function GetHexStringFull() As String
			Return mPC.ToString("X4") & ":" & GetHexString()
		End Function

		''' <summary>Raw URI; encodings with a tag URI override it.</summary>
		Public Overridable Function GetTagUriString() As String
			Return String.Format("urn:epc:raw:{0}.x{1}", mBits.Words.Length * 16, GetHexString)
		End Function

		Public Overrides Function ToString() As String
			Return GetHexStringFull()
		End Function
	End Class

	''' <summary>
	''' An EPC (PC toggle bit 0) whose first 8 bits are the header of its coding scheme.
	''' </summary>
	Public MustInherit Class EPCTag
		Inherits EPCEncoding

		Protected Sub New()
		End Sub

		''' <summary>A blank tag of NumBits with the PC length field set and the header written.</summary>
		Protected Sub New(NumBits As Integer, Header As Byte)
			Init(NumBits, CUShort(((NumBits + 15) \ 16) << 11), Nothing)
			mBits.SetBits(NumBits - 1, NumBits - 8, Header)
		End Sub

		Protected Sub InitEPCTag(NumBits As Integer, Gen2PC As UInt16, EPCData As UInt16(), Header As Byte)
			If EPCData Is Nothing OrElse EPCData.Length * 16 < NumBits Then Throw New ArgumentException("EPC data is too short.", "EPCData")
			Init(NumBits, Gen2PC, EPCData)
			GetEPCField("Header", NumBits - 1, NumBits - 8, Header, Header)
		End Sub

		Protected MustOverride ReadOnly Property _EncodingScheme As String
		Protected MustOverride ReadOnly Property _UriEPCTagType As String
		Protected MustOverride ReadOnly Property _UriPureIdType As String

		Private Sub CheckRange(Name As String, Value As UInt64, Min As UInt64, Max As UInt64)
			If Value < Min OrElse Value > Max Then Throw New EPCFieldOutOfRangeException(_EncodingScheme, Name, Value, Min, Max)
		End Sub

		Protected Function GetEPCField(Name As String, Msb As Integer, Lsb As Integer, Min As UInt64, Max As UInt64) As UInt64
			GetEPCField = mBits.GetBits(Msb, Lsb)
			CheckRange(Name, GetEPCField, Min, Max)
		End Function

		Protected Sub SetEPCField(Name As String, Msb As Integer, Lsb As Integer, Min As UInt64, Max As UInt64, Value As UInt64)
			CheckRange(Name, Value, Min, Max)
			mBits.SetBits(Msb, Lsb, Value)
		End Sub
	End Class

	''' <summary>
	''' SGTIN-96: header 0x30, filter (3 bits), partition (3), company prefix + item reference
	''' (44, split by the partition table), serial (38).
	''' </summary>
	Public Class SGTIN96
		Inherits EPCTag

		Public Const HeaderValue As Byte = &H30
		Private Shared ReadOnly PrefixBits As Integer() = {40, 37, 34, 30, 27, 24, 20}

		Public Sub New(Filter As Byte, Partition As Byte, CompanyPrefix As UInt64, ItemReference As UInt64, Serial As UInt64)
			MyBase.New(96, HeaderValue)
			SetEPCField("Filter", 87, 85, 0, 7, Filter)
			SetEPCField("Partition", 84, 82, 0, 6, Partition)
			SetEPCField("CompanyPrefix", 81, 82 - PrefixBits(Partition), 0, MaxOf(12 - Partition), CompanyPrefix)
			SetEPCField("ItemReference", 81 - PrefixBits(Partition), 38, 0, MaxOf(Partition + 1), ItemReference)
			SetEPCField("SerialNumber", 37, 0, 0, &H3FFFFFFFFFUL, Serial)
		End Sub

		''' <summary>Decodes EPC bank data; a field out of range throws.</summary>
		Friend Sub New(Gen2PC As UInt16, EPCData As UInt16())
			InitEPCTag(96, Gen2PC, EPCData, HeaderValue)
			GetTagUriString()
		End Sub

		Private Shared Function MaxOf(Digits As Integer) As UInt64
			Return CULng(10 ^ Digits) - 1UL
		End Function

		Private Function Field(Index As Integer) As UInt64
			Dim P As Integer = CInt(GetEPCField("Partition", 84, 82, 0, 6))
			Select Case Index
				Case 0 : Return GetEPCField("Filter", 87, 85, 0, 7)
				Case 1 : Return GetEPCField("CompanyPrefix", 81, 82 - PrefixBits(P), 0, MaxOf(12 - P))
				Case 2 : Return GetEPCField("ItemReference", 81 - PrefixBits(P), 38, 0, MaxOf(P + 1))
				Case Else : Return GetEPCField("SerialNumber", 37, 0, 0, &H3FFFFFFFFFUL)
			End Select
		End Function

		Public ReadOnly Property CompanyPrefixLength As Integer
			Get
				Return 12 - CInt(GetEPCField("Partition", 84, 82, 0, 6))
			End Get
		End Property

		''' <summary>urn:epc:tag:sgtin-96:Filter.CompanyPrefix.ItemReference.Serial, digits padded per partition.</summary>
		Public Overrides Function GetTagUriString() As String
			Dim L As Integer = CompanyPrefixLength
			Return String.Format("urn:epc:tag:{0}:{1}.{2}.{3}.{4}", _UriEPCTagType, Field(0), Field(1).ToString.PadLeft(L, "0"c), Field(2).ToString.PadLeft(13 - L, "0"c), Field(3))
		End Function

		''' <summary>GTIN-14: indicator digit, company prefix, item reference, check digit.</summary>
		Public Function GetGTINString() As String
			Dim L As Integer = CompanyPrefixLength
			Dim Item As String = Field(2).ToString.PadLeft(13 - L, "0"c)
			Dim Digits As String = Item.Substring(0, 1) & Field(1).ToString.PadLeft(L, "0"c) & Item.Substring(1)
			Dim Sum As Integer = 0
			For i As Integer = 0 To 12
				Sum += (AscW(Digits(i)) - 48) * If(i Mod 2 = 0, 3, 1)
			Next
			Return Digits & ((10 - Sum Mod 10) Mod 10).ToString
		End Function

		Protected Overrides ReadOnly Property _EncodingScheme As String
			Get
				Return "SGTIN-96"
			End Get
		End Property

		Protected Overrides ReadOnly Property _UriEPCTagType As String
			Get
				Return "sgtin-96"
			End Get
		End Property

		Protected Overrides ReadOnly Property _UriPureIdType As String
			Get
				Return "sgtin"
			End Get
		End Property
	End Class

	''' <summary>
	''' Tag data with the PC toggle bit set: bits 7..0 of the PC hold an ISO AFI, not an EPC header.
	''' </summary>
	Public Class NonEPCTag
		Inherits EPCEncoding

		Public Sub New(Gen2PC As UInt16, EPCData As UInt16())
			Init(If(EPCData Is Nothing, 0, EPCData.Length * 16), Gen2PC, EPCData)
		End Sub
	End Class

	''' <summary>Creates the NonEPCTag kinds of some AFIs; registered with NonEPCTagFactory.</summary>
	Public MustInherit Class NonEPCTagSubFactory
		Public MustOverride Function IsValidAFI(AFI As Byte) As Boolean
		Public MustOverride Function IsValidTagEncoding(Uri As String) As Boolean
		Public MustOverride Function Create(Gen2PC As UInt16, EPCData As UInt16()) As NonEPCTag
		Public MustOverride Function Create(NumBits As Int32, Gen2PC As UInt16, EPCData As UInt16()) As NonEPCTag
		Public MustOverride Function ParseTagEncodingUri(Uri As String) As NonEPCTag
	End Class

	Public NotInheritable Class NonEPCTagFactory
		Private Shared ReadOnly SubFactories As New List(Of NonEPCTagSubFactory)

		Public Shared Sub Register(SubFactory As NonEPCTagSubFactory)
			SyncLock SubFactories
				If Not SubFactories.Contains(SubFactory) Then SubFactories.Add(SubFactory)
			End SyncLock
		End Sub

		''' <summary>The first registered sub-factory that takes the AFI (or the URI) makes the tag; else Nothing.</summary>
		Friend Shared Function Create(Gen2PC As UInt16, EPCData As UInt16()) As NonEPCTag
			SyncLock SubFactories
				Dim F = SubFactories.FirstOrDefault(Function(s) s.IsValidAFI(CByte(Gen2PC And &HFF)))
				Return If(F Is Nothing, Nothing, F.Create(Gen2PC, EPCData))
			End SyncLock
		End Function

		Friend Shared Function ParseUri(Uri As String) As NonEPCTag
			SyncLock SubFactories
				Dim F = SubFactories.FirstOrDefault(Function(s) s.IsValidTagEncoding(Uri))
				Return If(F Is Nothing, Nothing, F.ParseTagEncodingUri(Uri))
			End SyncLock
		End Function
	End Class

	Public NotInheritable Class EPCEncodingFactory
		Private Const SGTIN96UriPrefix As String = "urn:epc:tag:sgtin-96:"

		''' <summary>Reads an SGTIN-96 tag URI, a URI of a registered sub-factory, or hex (see TryParseHex).</summary>
		Public Shared Function TryParse(Text As String, ByRef Result As EPCEncoding) As Boolean
			Result = Nothing
			If String.IsNullOrEmpty(Text) Then Return False
			Try
				If Text.StartsWith(SGTIN96UriPrefix) Then
					Dim P As String() = Text.Substring(SGTIN96UriPrefix.Length).Split("."c)
					If P.Length = 4 AndAlso P(1).Length + P(2).Length = 13 Then Result = New SGTIN96(CByte(P(0)), CByte(12 - P(1).Length), CULng(P(1)), CULng(P(2)), CULng(P(3)))
				ElseIf Text.StartsWith("urn:") Then
					Result = NonEPCTagFactory.ParseUri(Text)
				Else
					Return TryParseHex(Text, Result)
				End If
			Catch ex As Exception
				Result = Nothing
			End Try
			Return Result IsNot Nothing
		End Function

		''' <summary>Reads EPC hex ("3074...") or PC, colon, EPC hex ("3000:3074..."); without a PC the
		''' length field is taken from the data.</summary>
		Public Shared Function TryParseHex(Hex As String, ByRef Result As EPCEncoding) As Boolean
			Result = Nothing
			Try
				Dim Parts As String() = Hex.Trim.Split(":"c)
				Dim EPCHex As String = Parts(Parts.Length - 1)
				If Parts.Length > 2 OrElse EPCHex.Length = 0 OrElse EPCHex.Length Mod 4 <> 0 Then Return False
				Dim Words(EPCHex.Length \ 4 - 1) As UInt16
				For i As Integer = 0 To Words.Length - 1
					Words(i) = Convert.ToUInt16(EPCHex.Substring(i * 4, 4), 16)
				Next
				Result = TryConvertTagDataToEPCEncoding(If(Parts.Length = 2, Convert.ToUInt16(Parts(0), 16), CUShort(Words.Length << 11)), Words)
			Catch ex As Exception
				Result = Nothing
			End Try
			Return Result IsNot Nothing
		End Function

		''' <summary>Decodes Gen2 EPC bank data; Nothing when the data is no known encoding.</summary>
		Public Shared Function TryConvertTagDataToEPCEncoding(Gen2PC As UInt16, EPCData As UInt16()) As EPCEncoding
			Try
				If (Gen2PC And &H100US) <> 0 Then Return NonEPCTagFactory.Create(Gen2PC, EPCData)
				If EPCData IsNot Nothing AndAlso EPCData.Length = 6 AndAlso EPCData(0) >> 8 = SGTIN96.HeaderValue Then Return New SGTIN96(Gen2PC, EPCData)
			Catch ex As Exception
			End Try
			Return Nothing
		End Function
	End Class

	Public Class EPCUriInvalidException
		Inherits ArgumentException

		Public Sub New(EncodingScheme As String, Uri As String)
			MyBase.New(String.Format("""{0}"" is not a valid {1} tag URI.", Uri, EncodingScheme), "Uri")
		End Sub
	End Class

	Public Class EPCFieldOutOfRangeException
		Inherits ArgumentOutOfRangeException

		Public Sub New(EncodingScheme As String, FieldName As String, Value As Object, Min As Object, Max As Object)
			MyBase.New(FieldName, Value, String.Format("{0} field {1} must be {2} to {3}.", EncodingScheme, FieldName, Min, Max))
		End Sub
	End Class

End Namespace
