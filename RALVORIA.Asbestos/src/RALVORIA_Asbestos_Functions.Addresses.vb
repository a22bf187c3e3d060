Partial Public Class RALVORIA_Asbestos_Functions

    ''' <summary>
    ''' The location of a project for the project lists. Street gives street, house number,
    ''' letter and addition ("Kerkstraat 12a"); Place gives the place. A complex takes both from
    ''' its 4-record: the address description (field 3, else the complex name in field 2) and the
    ''' place (field 5).
    ''' </summary>
    Public Function GetLocationAddress(ByVal IsComplex As Boolean, ByVal Record4 As String, ByVal Street As String, ByVal HouseNumber As String, ByVal HouseNumberLetter As String, ByVal HouseNumberAddition As String, ByVal Postcode As String, ByVal Place As String, Optional ByVal ReturnType As GetLocationAddress_Return = GetLocationAddress_Return.Street) As String
        ' For a complex only Record4 is read and the street, number and place arguments are
        ' ignored; field 3 wins over field 2 even when field 2 is filled.
        If IsComplex Then
            If ReturnType = GetLocationAddress_Return.Place Then Return GetField(Record4, 5)
            Dim lsAddress As String = GetField(Record4, 3)
            If lsAddress = "" Then lsAddress = GetField(Record4, 2)
            Return lsAddress
        End If
        ' If(x, "") turns a Nothing part into an empty string, so any part may be missing without
        ' an exception.
        If ReturnType = GetLocationAddress_Return.Place Then Return If(Place, "").Trim
        ' The outer Trim drops the joining space when the street is empty: street "" and number
        ' "12" give " 12" and then "12". All parts empty give "".
        Return (If(Street, "").Trim & " " & If(HouseNumber, "").Trim & If(HouseNumberLetter, "").Trim & If(HouseNumberAddition, "").Trim).Trim
    End Function

    ''' <summary>
    ''' Replaces the codes of a folder template: %PROJECTNAAM% (the project name), %JAAR%, %MAAND%
    ''' and %DAG% (today), in any case, then any environment variable such as %USERNAME%.
    ''' "D:\Archief\%JAAR%\" gives "D:\Archief\2025\".
    ''' </summary>
    Public Function ReplaceSpecialCodesInFolderNames(ByVal FolderName As String, ByVal ProjectName As String) As String
        ' An empty template gives "" rather than an expanded folder.
        If String.IsNullOrEmpty(FolderName) Then Return ""
        Dim lsResult As String = FolderName
        ' The project name goes in first, so any %JAAR% or environment variable inside the name
        ' itself is replaced by the following steps too.
        lsResult = ReplaceCode(lsResult, "%PROJECTNAAM%", If(ProjectName, "").Trim)
        lsResult = ReplaceCode(lsResult, "%JAAR%", Format(Now, "yyyy"))
        lsResult = ReplaceCode(lsResult, "%MAAND%", Format(Now, "MM"))
        lsResult = ReplaceCode(lsResult, "%DAG%", Format(Now, "dd"))
        ' Environment variables that are not defined stay in the text as "%NAME%".
        Return Environment.ExpandEnvironmentVariables(lsResult)
    End Function

    Private Shared Function ReplaceCode(ByVal Text As String, ByVal Code As String, ByVal Value As String) As String
        ' Escape makes "%" and any regex characters in the code match literally. The value's "$"
        ' is doubled because "$" starts a substitution in a replacement string: a project name
        ' "A$1" would otherwise insert group text instead of "$1".
        Return System.Text.RegularExpressions.Regex.Replace(Text, System.Text.RegularExpressions.Regex.Escape(Code), Value.Replace("$", "$$"), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
    End Function

    ''' <summary>
    ''' Sorts the 3-records (1-based) of a complex on their sort key, field 11: postcode, house
    ''' number in three digits and letter ("1234AB005A"). Equal keys keep their order.
    ''' </summary>
    Public Sub SortAddressesInComplex(ByVal NrRecords3 As Integer, ByRef Records3() As String)
        ' With no records or one record there is nothing to reorder.
        If NrRecords3 < 2 Then Exit Sub
        ' Skip(1) leaves out the unused element 0, and Take keeps elements past the count out of
        ' the sort. The keys compare as text, which is why the number is padded: "005" sorts
        ' before "012", while "5" would sort after "12".
        Dim lsSorted As List(Of String) = Records3.Skip(1).Take(NrRecords3).OrderBy(Function(r) GetField(r, 11), StringComparer.OrdinalIgnoreCase).ToList
        ' Only positions 1 to NrRecords3 are rewritten. The array must hold at least that many
        ' records, or lsSorted runs short and the index throws.
        For liIndex As Integer = 1 To NrRecords3
            Records3(liIndex) = lsSorted(liIndex - 1)
        Next
    End Sub

    ''' <summary>The sort key of an address: postcode without spaces, number in three digits, letter.</summary>
    Friend Shared Function AddressSortKey(ByVal Postcode As String, ByVal HouseNumber As String, ByVal Letter As String) As String
        Dim liNumber As Integer
        Dim lsNumber As String = HouseNumber
        ' A number that is not an integer, such as "12a", is kept as typed. 5 becomes "005", but
        ' 1234 stays "1234" and, as text, sorts before "999".
        If Integer.TryParse(HouseNumber, liNumber) Then lsNumber = Format(liNumber, "000")
        ' Postcode must not be Nothing. Postcode "1234 AB", number "5" and letter "A" give
        ' "1234AB005A".
        Return (Postcode.Replace(" ", "") & lsNumber & Letter).Trim
    End Function

    ''' <summary>
    ''' The dialog that edits the addresses of a complex (3-records, 1-based): change, add and
    ''' delete. An address that a basic source (5-record) or remark (6-record) still refers to by
    ''' its id (field 13) is not deleted. With the PostcodeNL flag "1" the street and place are
    ''' looked up from postcode and number. FromSectionB turns True when the addresses changed.
    ''' </summary>
    Public Function EditComplexAddresses(ByRef NrRecords3 As Integer, ByRef Records3() As String, ByRef NrRecords5 As Integer, ByRef Records5() As String, ByRef NrRecords6 As Integer, ByRef Records6() As String, ByRef NrRecords10 As Integer, ByRef Records10() As String, ByVal IndexComplexAddresses As Integer, ByVal CameraAvailable As Boolean, ByRef FromSectionB As Boolean, ByVal FlagPostcodeNLAPI As String, ByVal PostcodeNLFunctions As RALVORIA.General.RALVORIA_PostcodeNL_Functions, ByVal StartUpPositionIndex As Integer) As EditComplexAddresses_ErrorStructure
        ' Code 0 with an empty message is the normal result. Code 1 means no dialog was shown and
        ' nothing was changed.
        Dim lResult As New EditComplexAddresses_ErrorStructure With {.Code = 0, .Message = ""}
        If Not mbActivated Then
            lResult.Code = 1
            Return lResult
        End If
        ' The dialog edits a 0-based copy, so Records3 is only replaced after the dialog closes
        ' and only if an edit was made.
        Dim lsRecords As New List(Of String)
        For liIndex As Integer = 1 To NrRecords3
            lsRecords.Add(Records3(liIndex))
        Next
        ' Field 2 of each 5- and 6-record is the address id it refers to. This snapshot is taken
        ' once and checked against field 13 when an address is deleted.
        Dim lsUsed As New List(Of String)
        For liIndex As Integer = 1 To NrRecords5
            lsUsed.Add(GetField(Records5(liIndex), 2))
        Next
        For liIndex As Integer = 1 To NrRecords6
            lsUsed.Add(GetField(Records6(liIndex), 2))
        Next

        Dim lbChanged As Boolean = False
        Dim lForm As New Form With {.Text = SoftwareName, .Width = 640, .Height = 420, .StartPosition = FormStartPosition.CenterScreen, .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False}
        If Not IsNothing(Icon) Then lForm.Icon = Icon
        Dim lList As New ListBox With {.Left = 10, .Top = 10, .Width = 300, .Height = 360}
        If Not IsNothing(FontInventarisatie) AndAlso SetAlternativeFontInventarisatie AndAlso Not ModusVoorbereiding Then lList.Font = FontInventarisatie
        lForm.Controls.Add(lList)
        ' Box i edits field i + 3 of a 3-record: street 3, number 4, letter 5, addition 6,
        ' postcode 7, place 8.
        Dim lsLabels() As String = {"Straat", "Huisnummer", "Huisletter", "Toevoeging", "Postcode", "Plaats"}
        Dim lBoxes(5) As TextBox
        For liField As Integer = 0 To 5
            lForm.Controls.Add(New Label With {.Text = lsLabels(liField), .Left = 320, .Top = 12 + liField * 30, .Width = 90})
            lBoxes(liField) = New TextBox With {.Left = 415, .Top = 10 + liField * 30, .Width = 200}
            lForm.Controls.Add(lBoxes(liField))
        Next
        Dim lbtnChange As New Button With {.Text = "Wijzigen", .Left = 320, .Top = 200, .Width = 95}
        Dim lbtnAdd As New Button With {.Text = "Toevoegen", .Left = 420, .Top = 200, .Width = 95}
        Dim lbtnDelete As New Button With {.Text = "Verwijderen", .Left = 520, .Top = 200, .Width = 95}
        Dim lbtnPostcode As New Button With {.Text = "Postcode", .Left = 320, .Top = 235, .Width = 95, .Visible = FlagPostcodeNLAPI = "1" AndAlso Not IsNothing(PostcodeNLFunctions)}
        Dim lbtnClose As New Button With {.Text = "Sluiten", .Left = 520, .Top = 340, .Width = 95, .DialogResult = DialogResult.OK}
        lForm.Controls.AddRange(New Control() {lbtnChange, lbtnAdd, lbtnDelete, lbtnPostcode, lbtnClose})
        lForm.AcceptButton = lbtnClose

        Dim lFill As Action = Sub()
                                  lList.Items.Clear()
                                  For Each lsRecord As String In lsRecords
                                      ' Each entry shows street, number, letter and addition, then
                                      ' the place from field 8. Entries are rebuilt in list order,
                                      ' so a list index is also an index into lsRecords.
                                      lList.Items.Add(GetLocationAddress(False, "", GetField(lsRecord, 3), GetField(lsRecord, 4), GetField(lsRecord, 5), GetField(lsRecord, 6), "", "") & " " & GetField(lsRecord, 8))
                                  Next
                              End Sub
        Dim lRecord As Func(Of String, String) = Function(Id As String)
                                                     Dim lsKey As String = AddressSortKey(lBoxes(4).Text, lBoxes(1).Text.Trim, lBoxes(2).Text.Trim)
                                                     ' Builds the whole record again: "3", "1", the six
                                                     ' boxes, two empty fields, the sort key in field 11,
                                                     ' "1" in field 12 and the id in field 13.
                                                     ' Kerkstraat, 12, a, "", "1234 AB", Plaats and id X
                                                     ' give "3|1|Kerkstraat|12|a||1234
                                                     ' AB|Plaats|||1234AB012a|1|X|". Other values of an
                                                     ' edited record are not carried over.
                                                     Return "3|1|" & lBoxes(0).Text.Trim & "|" & lBoxes(1).Text.Trim & "|" & lBoxes(2).Text.Trim & "|" & lBoxes(3).Text.Trim & "|" & lBoxes(4).Text.Trim & "|" & lBoxes(5).Text.Trim & "|||" & lsKey & "|1|" & Id & "|"
                                                 End Function
        AddHandler lList.SelectedIndexChanged, Sub()
                                                   ' lFill clears the list, which leaves SelectedIndex
                                                   ' at -1 and raises this event.
                                                   If lList.SelectedIndex < 0 Then Exit Sub
                                                   For liField As Integer = 0 To 5
                                                       lBoxes(liField).Text = GetField(lsRecords(lList.SelectedIndex), liField + 3)
                                                   Next
                                               End Sub
        AddHandler lbtnChange.Click, Sub()
                                         If lList.SelectedIndex < 0 Then Exit Sub
                                         Dim liSelected As Integer = lList.SelectedIndex
                                         ' The old id from field 13 is passed back in, so 5- and
                                         ' 6-records that refer to this address still find it.
                                         lsRecords(liSelected) = lRecord(GetField(lsRecords(liSelected), 13))
                                         lbChanged = True
                                         lFill()
                                         ' Selecting the entry again fires SelectedIndexChanged,
                                         ' which reloads the boxes from the rebuilt record.
                                         lList.SelectedIndex = liSelected
                                     End Sub
        AddHandler lbtnAdd.Click, Sub()
                                      ' Only a street is required; the other boxes may be left
                                      ' empty.
                                      If lBoxes(0).Text.Trim = "" Then Exit Sub
                                      ' The id is the current time to hundredths of a second, 16
                                      ' digits in all.
                                      lsRecords.Add(lRecord(Format(Now, "yyyyMMddHHmmssff")))
                                      lbChanged = True
                                      lFill()
                                      ' The new entry stays at the end of the list until the
                                      ' records are sorted after the dialog closes.
                                      lList.SelectedIndex = lsRecords.Count - 1
                                  End Sub
        AddHandler lbtnDelete.Click, Sub()
                                         If lList.SelectedIndex < 0 Then Exit Sub
                                         ' The id must match exactly, including case. A record
                                         ' added in this session cannot be in lsUsed.
                                         If lsUsed.Contains(GetField(lsRecords(lList.SelectedIndex), 13)) Then
                                             MsgBox("Dit adres is in gebruik en kan niet verwijderd worden.", MsgBoxStyle.Information, SoftwareName)
                                             Exit Sub
                                         End If
                                         ' After removal nothing is selected, and the boxes still
                                         ' hold the deleted address.
                                         lsRecords.RemoveAt(lList.SelectedIndex)
                                         lbChanged = True
                                         lFill()
                                     End Sub
        AddHandler lbtnPostcode.Click, Sub()
                                           ' The lookup gets the postcode, the number and the
                                           ' addition box, not the letter box.
                                           Dim lAddress = PostcodeNLFunctions.GetAddressForPostcodeNumber(lBoxes(4).Text.Trim, lBoxes(1).Text.Trim, lBoxes(3).Text.Trim)
                                           ' An empty street or place from the lookup leaves the
                                           ' typed text in that box.
                                           If Not String.IsNullOrEmpty(lAddress.Streetname) Then lBoxes(0).Text = lAddress.Streetname
                                           If Not String.IsNullOrEmpty(lAddress.City) Then lBoxes(5).Text = lAddress.City
                                       End Sub
        lFill()
        ' IndexComplexAddresses is 1-based. 0 or a value past the end leaves nothing selected and
        ' the boxes empty.
        If IndexComplexAddresses > 0 AndAlso IndexComplexAddresses <= lsRecords.Count Then lList.SelectedIndex = IndexComplexAddresses - 1
        ' Nothing after this runs until the modal dialog closes. The dialog result is not checked,
        ' so closing by the title bar keeps the edits as well.
        lForm.ShowDialog()
        lForm.Dispose()

        If lbChanged Then
            NrRecords3 = lsRecords.Count
            ' ReDim gives the caller a new array of count + 1 elements, with element 0 left as
            ' Nothing.
            ReDim Records3(NrRecords3)
            For liIndex As Integer = 1 To NrRecords3
                Records3(liIndex) = lsRecords(liIndex - 1)
            Next
            ' Sorting on field 11 moves added and edited addresses into place by postcode and
            ' number.
            SortAddressesInComplex(NrRecords3, Records3)
            ' FromSectionB is only ever set to True here, so without changes it keeps the caller's
            ' value.
            FromSectionB = True
        End If
        ' The code is still 0 here, whether or not anything was changed.
        Return lResult
    End Function

End Class
