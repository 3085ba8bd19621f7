''' <summary>
''' Two module-wide TranslatedAccessPoint lists, created empty when the module loads.
''' </summary>
Module Lists
	Friend FrListOfMyAccessPoints As New List(Of TranslatedAccessPoint)
	Friend FrListOfOtherAccessPoints As New List(Of TranslatedAccessPoint)
End Module
