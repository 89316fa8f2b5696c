Imports RenleTro.GalaxyTrack.Mivivio.Core
Imports RenleTro.RFID.EPCglobal.TDS

Public Class Tag96SGTINTests
	' Worked by hand from the SGTIN-96 layout: header 0x30, filter 3, partition 5, prefix 614141
	' (24 bits), item 812345 (20 bits), serial = plant 2 | line 3 | year 2024-2021 | DOY 60 | ref 1234
	' = 81708975314.
	Private Const Hex As String = "3074257BF7194E53063C04D2"

	Private Shared Function MakeTag() As Tag96SGTIN
		' Arguments in the order of the class comment: filter, partition, prefix, item, plant,
		' line, year, day of year, ref.
		Return New Tag96SGTIN(3, 5, 614141, 812345, 2, 3, 2024, 60, 1234)
	End Function

	<Fact>
	Public Sub EncodesStandardSGTIN96()
		Dim Tag = MakeTag()
		Assert.Equal(Hex, Tag.GetHexString)
		Assert.Equal(81708975314UL, Tag.SerialNumber)
		' Partition 5: a 7-digit prefix and a 6-digit item reference.
		Assert.Equal("3.0614141.812345.81708975314", Tag.GetTagUriString)
	End Sub

	<Fact>
	Public Sub HexStringFullIsPCColonEPC()
		' The full form is the PC word "3000", a colon, then the EPC hex.
		Assert.Equal("3000:" & Hex, MakeTag.GetHexStringFull)
		' From the five-argument constructor, and after a field changes.
		Dim Tag As New Tag96SGTIN(3, 5, 614141, 812345, 81708975314UL)
		Assert.Equal("3000:" & Hex, Tag.GetHexStringFull)
		Tag.SerialNumber = 81708975315UL
		' Serial + 1 changes only the last hex digit, from 2 to 3, so the hex is rebuilt after the
		' field changes.
		Assert.Equal("3000:3074257BF7194E53063C04D3", Tag.GetHexStringFull)
	End Sub

	<Fact>
	Public Sub TagSerialKeepsItsRunDate()
		' Day 275, above a byte's range.
		Dim Serial As New TagSerial With {._RunDate = New Date(2024, 10, 1)}
		Assert.Equal(New Date(2024, 10, 1), Serial._RunDate)
	End Sub

	<Fact>
	Public Sub ParsesTagUri()
		' The standard's own example.
		Dim Uri = "urn:epc:tag:sgtin-96:3.0614141.812345.6789"
		Dim Tag = Tag96SGTIN.ParseEPCTagUri(Uri)
		' 6789 is 0x1A85, which fills the low bits, with zeros above it in the serial field.
		Assert.Equal("3074257BF7194E4000001A85", Tag.GetHexString)
		Assert.Equal(Uri, Tag.GetTagUriString)
	End Sub

	<Fact>
	Public Sub ReadsHexBack()
		Dim Tag = Tag96SGTIN.TryConvertTagHexToSGTIN("3000:" & Hex)
		Assert.Equal("urn:epc:tag:sgtin-96:3.0614141.812345.81708975314", Tag.GetTagUriString)
		Assert.Equal("80614141123458", Tag.GetGTINString)
		' A hex that does not parse as SGTIN-96 gives Nothing rather than an exception.
		Assert.Null(Tag96SGTIN.TryConvertTagHexToSGTIN("3000:E28011606000020000000000"))
	End Sub

	<Fact>
	Public Sub FieldOutOfRangeThrows()
		' Plant 4 is outside the range the constructor accepts. Item 8123456 has seven digits, one
		' more than partition 5 allows.
		Assert.Throws(Of EPCFieldOutOfRangeException)(Function() New Tag96SGTIN(3, 5, 614141, 812345, 4, 3, 2024, 60, 1234))
		Assert.Throws(Of EPCFieldOutOfRangeException)(Function() New Tag96SGTIN(3, 5, 614141, 8123456, 2, 3, 2024, 60, 1234))
	End Sub

	<Fact>
	Public Sub InvalidUriThrows()
		' The URI has no serial part.
		Assert.Throws(Of EPCUriInvalidException)(Function() Tag96SGTIN.ParseEPCTagUri("urn:epc:tag:sgtin-96:3.0614141.812345"))
	End Sub

	<Fact>
	Public Sub ObservationKeepsEPCDataAndTagIdInStep()
		Dim Obs As New Observation(Now, Hex, "", 1, Observation.ObservationType.Initialize, 0, "", "", "TagApplied", "Applied", "")
		Assert.Equal(Hex, Obs.EPCData)
		Assert.Equal(Hex, Obs.TagId.GetHexString)
		' The GTIN is worked out from the tag's prefix and item.
		Assert.Equal(80614141123458UL, Obs.GTINVal)
		Obs.TagId = MakeTag.SGTIN96Tag
		' Setting TagId rewrites EPCData in the full "3000:" form.
		Assert.Equal("3000:" & Hex, Obs.EPCData)
		Obs.EPCData = "not a tag"
		' EPCData that does not parse clears TagId to Nothing.
		Assert.Null(Obs.TagId)
	End Sub
End Class
