' Clears the caller's flag when a cell value conflicts with the analysis status at i, j.
Imports AsbestosReportTools

Namespace AsbestosReport

	Partial Friend Module ReportBuilder

		Public Sub UpdateFlagFromCell(ByRef ok As Boolean, ByVal Value As String, _
											  ByRef i As Short, ByRef j As Short)
			' Once false, the flag is never set back to true.
			If Not ok Then Exit Sub
			If Value = "Identified" Then
				If ReportHelpers.AnalysisStatus(i, j) = "Identified" Then ok = False
			ElseIf Value = "Suspect" Then
				If ReportHelpers.AnalysisStatus(i, j) <> "Identified" Then ok = False
			End If
		End Sub

	End Module

End Namespace
