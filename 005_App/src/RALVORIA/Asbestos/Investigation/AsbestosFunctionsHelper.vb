' Keeps a shared RALVORIA_Asbestos_Functions instance and builds report text from data held in
' ConfigFileReader and ReportHelpers. TryInitialize goes through Initialize, which creates the
' instance and passes back a validity flag by reference. FormatHeading picks a heading from either
' the default-folder record or the current report values. BuildFieldSummary turns a list of codes
' into a de-duplicated paragraph list of matching item lines, and CollectMatches gathers field 2
' of the ExcludedNames entries linked to one name.
Imports RALVORIA.Asbestos
Imports App.Configuration
Imports App.Dialogs
Imports AsbestosReportTools
Namespace RALVORIA.Asbestos.Investigation
Partial Module AsbestosFunctionsHelper
    Public InvestigationPlans() As RALVORIA_Asbestos_Functions.InvestigationPlan
    Public PlanCount As Integer
    ''' <summary>
    ''' Replaced by each Initialize call, even when the validity flag comes back False.
    ''' </summary>
    Public Functions As RALVORIA_Asbestos_Functions
    ''' <summary>
    ''' Returns the validity flag set by the constructor, and also returns False when creating the
    ''' instance throws.
    ''' </summary>
    Public Function TryInitialize(path As String) As Boolean
        Try

            Dim isValid As Boolean
            Initialize(path, isValid)


            If Not isValid Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Sub Initialize(path As String, ByRef isValid As Boolean)
        Functions = New RALVORIA_Asbestos_Functions("<functions-key>", isValid, path)

    End Sub

    ''' <summary>
    ''' With useDefaultFolder, the heading comes from numbered fields of
    ''' ConfigFileReader.DefaultFolder: 3 and 5 for AddressWithCity, 5 for City, 6 and 5 for
    ''' ObjectWithCity, and 3 for every other kind. Otherwise it is built from the current street,
    ''' city and object name and the Prefix, Suffix and Header parts.
    ''' </summary>
    Function FormatHeading(useDefaultFolder As Boolean, kind As ReportType) As String
        Dim result As String = ""

        If useDefaultFolder Then
            If kind = ReportType.AddressWithCity Then
                result = (ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.DefaultFolder, 3) + " " + ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.DefaultFolder, 5)).Trim
            ElseIf kind = ReportType.City Then
                result = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.DefaultFolder, 5)
            ElseIf kind = ReportType.ObjectWithCity Then
                result = (ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.DefaultFolder, 6) + " " + ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.DefaultFolder, 5)).Trim
            ElseIf kind = ReportType.Street Then
                result = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.DefaultFolder, 3)
            ElseIf kind = ReportType.HouseNumber Then
                result = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.DefaultFolder, 3)
            Else
                result = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.DefaultFolder, 3)
            End If
        Else
            ' An exception in any branch below is swallowed, which leaves result as the empty
            ' string.
            Try
                If kind = ReportType.AddressWithCity Then
                    ' Only the street and number part is trimmed, and " (" and the city are added
                    ' after it. With Street "Kade", Prefix "12", Suffix "a" and Header "", this
                    ' gives "Kade 12a (" followed by the city.
                    result = (ReportHelpers.Street + " " + ConfigFileReader.Prefix + ConfigFileReader.Suffix + ConfigFileReader.Header).Trim + " (" + ReportHelpers.City
                ElseIf kind = ReportType.City Then
                    result = ReportHelpers.City
                ElseIf kind = ReportType.ObjectWithCity Then
                    result = ReportHelpers.ObjectName + " (" + ReportHelpers.City
                ElseIf kind = ReportType.Street Then
                    result = ReportHelpers.Street
                ElseIf kind = ReportType.HouseNumber Then
                    result = (ConfigFileReader.Prefix & ConfigFileReader.Suffix & ConfigFileReader.Header).Trim
                Else
                    result = (ReportHelpers.Street + " " + ConfigFileReader.Prefix + ConfigFileReader.Suffix + ConfigFileReader.Header).Trim
                End If
            Catch ex As Exception

            End Try
        End If

        Return result
    End Function
    ''' <summary>
    ''' Walks fieldList field by field until the first empty field. For each entry it scans
    ''' ItemNames(1 to LineCount) for rows whose field 13 equals that entry. Each matching row adds
    ''' one paragraph, unless the same text, compared without case, is already in the summary.
    ''' </summary>
    Function BuildFieldSummary(fieldList As String, mode As String, Optional titleStyle As String = "") As String
        Dim summary As String = "<p>Overige Uitvoerders:</p>"
        Dim previousName As String = ""

        If fieldList <> "" Then
            Dim position As Integer = 0
            While 1 = 1
                position = position + 1
                Dim entry As String = ConfigFileReader.GeneralFunctions.GetField(fieldList, position)
                If entry = "" Then
                    Exit While
                End If

                For index As Integer = 1 To ConfigFileReader.LineCount
                    If entry = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 13) Then
                        Dim text As String = ""

                        ' Mode "overig" uses field 11 alone. The other modes use field 3, and add
                        ' " - " and fields 4 to 6 unless field 2 is "ND".
                        If mode = "overig" Then
                            text = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 11)
                        ElseIf mode = "uitv" Then
                            If ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 2) = "ND" Then
                                text = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 3)
                            Else
                                text = (ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 3) & " - " & ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 4) & ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 5) & ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 6)).Trim
                            End If
                        Else
                            If ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 2) = "ND" Then
                                text = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 3)
                            Else
                                ' Outside "overig" and "uitv", consecutive non-ND rows with the
                                ' same field 3 (ignoring case) show the name only on the first:
                                ' rows A/x then A/y give "A - x" and "y". ND rows neither use nor
                                ' update previousName.
                                If ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 3).ToLower = previousName.ToLower Then
                                    text = (ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 4) & ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 5) & ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 6)).Trim
                                Else
                                    text = (ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 3) & " - " & ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 4) & ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 5) & ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 6)).Trim
                                End If
                                previousName = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(index), 3)
                            End If
                        End If

                        ' The check also searches the heading, so a row whose text equals "Overige
                        ' Uitvoerders:" is never added.
                        If summary.ToLower.IndexOf("<p>" + text.ToLower + "</p>") = -1 Then summary = summary + "<p>" + text + "</p>"
                    End If
                Next
            End While

            If summary <> "<p>Overige Uitvoerders:</p>" Then
                ' With "standaardtitels", only the leading <p> and the final </p> are stripped,
                ' and the remaining </p> become </br>. For example, "<p>Overige
                ' Uitvoerders:</p><p>A</p>" becomes "Overige Uitvoerders:</br><p>A".
                If titleStyle = "standaardtitels" Then
                    If summary.StartsWith("<p>") Then summary = summary.Substring(3)
                    If summary.EndsWith("</p>") Then summary = summary.Substring(0, summary.Length - 4)

                    summary = summary.Replace("</p>", "</br>")
                Else
                    summary = ConfigFileReader.GeneralFunctions.SetFormatTextWithPipeForMessage(summary, MessageBuilder.GetDisplayName(5))
                End If
            End If
        End If

        ' When fieldList is empty or none of its entries matched, the heading is still unchanged,
        ' and it is cleared here so the caller gets an empty string.
        If summary = "<p>Overige Uitvoerders:</p>" Then summary = ""

        Return summary
    End Function
    ''' <summary>
    ''' Compares field 3 of ExcludedNames(1 to FieldCount) with name exactly, case included, and
    ''' joins field 2 of each match with a trailing "&lt;br /&gt;". No match gives an empty string.
    ''' </summary>
    Function CollectMatches(name As String) As String
        Dim result As String = ""
        If ConfigFileReader.FieldCount > 0 Then

            For index As Integer = 1 To ConfigFileReader.FieldCount
                If ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ExcludedNames(index), 3) = name Then
                    result = result & ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ExcludedNames(index), 2) & "<br />"
                End If
            Next
        End If

        Return result
    End Function

End Module
End Namespace
