Public Class PrinterLabel

#Region " Old Old Template "


	''' <summary>
	''' Gets the old label format for VHR.  This label prints both a barcode and the ANSII formatted data
	''' to the label
	''' </summary>
	Public Const TEMPLATE_Old As String = "^XA" & vbCrLf &
	   "^HL" & vbCrLf &
	   "^MNM" & vbCrLf &
	   "^PW812" & vbCrLf &
	   "^LS0" & vbCrLf &
	   "^RS,F{2}" & vbCrLf &
	   "^RFW,H,2,12,1^FD3F6{0}^FS" & vbCrLf &
	   "^FO244,160" & vbCrLf &
	   "^XGR:CYBEREL.GRF,1,1^FS" & vbCrLf &
	   "^BY4,3,127^FT154,477^BCN,,Y,N" & vbCrLf &
	   "^FD{1}^FS" & vbCrLf &
	   "^PQ1,0,1,Y^XZ"

	''' <summary>
	''' Gets the new label format for VHR.  This label prints only a barcode to the label
	''' </summary>
	Public Const TEMPLATE_New As String = "^XA" & vbCrLf &
	   "^HL" & vbCrLf &
	   "^PW812" & vbCrLf &
	   "^LS0" & vbCrLf &
	   "^FO244,5" & vbCrLf &
	   "^XGR:CYBEREL.GRF,1,1^FS" & vbCrLf &
	   "^BY4,3,127^FT154,327^BCN,,Y,N" & vbCrLf &
	   "^FD{1}^FS" & vbCrLf &
	   "^RFW,H,2,12,1^FD3F6{0}^FS" & vbCrLf &
	   "^PQ1,0,1,Y^XZ"

	''' <summary>
	''' Only {0} is used: the value written to the tag. This format prints no barcode.
	''' </summary>
	Public Const TEMPLATE_Mivivio As String = "^XA" & vbCrLf &
	   "^HL" & vbCrLf &
	  "^PW812" & vbCrLf &
	  "^LS0" & vbCrLf &
	  "^FO244,5" & vbCrLf &
	  "^RS8,B25,0,1" & vbCrLf &
	  "^RFW,H,2,12,1^FD{0}^FS" & vbCrLf &
	  "^PQ1,0,1,Y^XZ"


	Public Shared Function BuildLabelFormat(pRFIDValue As String) As String
		Try
			' Strip out a leading preceder
			Dim rfidValue = If(pRFIDValue.StartsWith("3F6"), pRFIDValue.Substring(3), pRFIDValue)

			' ^ and ~ start ZPL commands, so they become '.', e.g. "3F6AB^1" gives "AB.1".
			Return String.Format(TEMPLATE_Mivivio, rfidValue.Replace("^"c, "."c).Replace("~"c, "."c))

		Catch
		End Try

		' Reached when the value is Nothing or formatting throws.
		Return Nothing

	End Function

#End Region


End Class
