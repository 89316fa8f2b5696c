Namespace Global.Localization

	''' <summary>
	''' The program's hidden strings: each number stands for itself.
	''' </summary>
	Public NotInheritable Class Catalog
		Public Shared Function GetString(ByVal N As Integer) As String
			Return N.ToString(Globalization.CultureInfo.InvariantCulture)
		End Function
	End Class

End Namespace
