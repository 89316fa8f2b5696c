' GS1 identification keys, written from the GS1 General Specifications.
Namespace Global.RenleTro.GS1

	''' <summary>
	''' A GTIN given as its digit string and the length of its GS1 Company Prefix.
	''' </summary>
	Public Class GTIN
		Public ReadOnly Data As UInt64
		Public ReadOnly CompanyPrefixLength As Integer

		Public Sub New(GTINString As String, CompanyPrefixLength As Integer)
			Data = UInt64.Parse(GTINString)
			Me.CompanyPrefixLength = CompanyPrefixLength
		End Sub
	End Class

End Namespace
