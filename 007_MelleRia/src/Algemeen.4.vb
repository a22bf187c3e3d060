' Reads general program settings from an ini file into this class's fields. It also offers two
' helpers: a check of numbered laboratory entries in a configuration ini, and a lookup of grid row
' height by font size. ReadIniAlgemeen first gives every field a default and calls
' ReadIniAlgemeenComputer. Only then does it open the ini, overwrite the fields from it and pull
' the numeric values back into allowed ranges. ValideerConfiguratieLaboratorium prefers the local
' config directory over the central one, and its result depends on the shared _fibrecountModeValue
' field.
Imports System.IO
Imports RALVORIA.General

Partial Public Class Algemeen

#Region "Declarations & consts"


#End Region

#Region "eigenschappen"


#Region "300"


#End Region

#End Region

#Region "lees de algemene ini"


    ''' <summary>
    ''' The declared type is Object, but every path returns a Boolean. The result is True when no
    ''' configuration file is found or every checked entry has its second value, and False at the
    ''' first checked entry without one.
    ''' </summary>
    Public Function ValideerConfiguratieLaboratorium(ByVal lsDirConfig As String, ByVal lsDirConfigCentraal As String) As Object
        'gebruik eerst basis

        Dim lsFile As String = ""
        ' The local directory wins and the central one is tried only when the local file is
        ' missing; if neither exists lsFile stays empty and the method returns True without
        ' checking anything.
        If System.IO.File.Exists(lsDirConfig & Loader.ResourceLoader.DecryptString(5532)) Then
            lsFile = lsDirConfig & Loader.ResourceLoader.DecryptString(5578)
        Else
            If System.IO.File.Exists(lsDirConfigCentraal & Loader.ResourceLoader.DecryptString(5624)) Then
                lsFile = lsDirConfigCentraal & Loader.ResourceLoader.DecryptString(5670)
            End If
        End If

        If lsFile <> "" Then
            Dim lio As New iniFile(lsFile)

            ' The counter is raised before each read, so names are tried as prefix & "1", prefix &
            ' "2" and so on; the scan stops at the first empty value, so a gap in the numbering
            ' hides every entry after it.
            Dim liteller As Integer = 0
            Dim lological As String = ""
            Do
                liteller = liteller + 1

                lological = lio.GetString(Loader.ResourceLoader.DecryptString(5716) & liteller.ToString, Loader.ResourceLoader.DecryptString(5744), "")
                If lological = "" Then Exit Do

                ' The double negation reduces to this: the entry is checked when the mode equals
                ' the first compared value, or when it equals the second and the entry matches the
                ' third value, ignoring case. In any other mode nothing is checked and the method
                ' returns True.
                If Not (_fibrecountModeValue <> Loader.ResourceLoader.DecryptString(5756) AndAlso Not (_fibrecountModeValue = Loader.ResourceLoader.DecryptString(5762) And lological.ToLower = Loader.ResourceLoader.DecryptString(5768).ToLower)) Then
                    ' The second value is read under the same numbered name; an empty one returns
                    ' False at once, leaving the remaining entries unchecked.
                    lological = lio.GetString(Loader.ResourceLoader.DecryptString(5792) & liteller.ToString, Loader.ResourceLoader.DecryptString(5820), "")
                    If lological = "" Then
                        Return False
                    End If

                End If

            Loop
        End If
        Return True
    End Function


#Region "neem het juiste fontsize ipv lcontrol"

    ''' <summary>
    ''' Maps a font size to a row height in pixels using a fixed table. Whole sizes from 12 to 24
    ''' have their own height, anything above 24 gives 48, and everything else gives 22. That
    ''' includes sizes below 12 and fractional sizes inside the table, so 12.5 gives 22, not a value
    ''' between 24 and 27.
    ''' </summary>
    Public Function GetHeightDatagridRowFontSize(ByVal lfFontSize As System.Drawing.Font) As Integer
        Dim liHeight As Integer = 22

        If lfFontSize.Size = 12 Then
            liHeight = 24
        ElseIf lfFontSize.Size = 13 Then
            liHeight = 27
        ElseIf lfFontSize.Size = 14 Then
            liHeight = 28
        ElseIf lfFontSize.Size = 15 Then
            liHeight = 30
        ElseIf lfFontSize.Size = 16 Then
            liHeight = 31
        ElseIf lfFontSize.Size = 17 Then
            liHeight = 33
        ElseIf lfFontSize.Size = 18 Then
            liHeight = 34
        ElseIf lfFontSize.Size = 19 Then
            liHeight = 35
        ElseIf lfFontSize.Size = 20 Then
            liHeight = 36
        ElseIf lfFontSize.Size = 21 Then
            liHeight = 38
        ElseIf lfFontSize.Size = 22 Then
            liHeight = 41
        ElseIf lfFontSize.Size = 23 Then
            liHeight = 43
        ElseIf lfFontSize.Size = 24 Then
            liHeight = 44
        ElseIf lfFontSize.Size > 24 Then
            liHeight = 48

        End If

        Return liHeight
    End Function


#End Region

    ''' <summary>
    ''' Defaults are assigned before the ini is opened, so every field has a value even when the
    ''' file is missing or reading stops partway through an exception.
    ''' </summary>
    Public Sub ReadIniAlgemeen()


        'rapportageeigenschappen

        lsBackcolorVerplichtWerkvoorbereiding = Loader.ResourceLoader.DecryptString(5834)
        lsBackcolorVerplichtInventarisatie = Loader.ResourceLoader.DecryptString(5850)
        lsBackcolorVerplichtRapportage = Loader.ResourceLoader.DecryptString(5866)
        lsMeldingsformulierProjectcode = Loader.ResourceLoader.DecryptString(5882)
        lsMeldingsformulierOrdernummer = Loader.ResourceLoader.DecryptString(5888)
        lsShowMeldingFormulierNaLAVSMelding = Loader.ResourceLoader.DecryptString(5894)
        lsMeldingsformulierDIAAantalIpvNamen = Loader.ResourceLoader.DecryptString(5900)
        lsBlootstellingHechtgebondenMateriaal = ""
        lsBlootstellingHechtgebondenLucht = ""
        lsBlootstellingHechtgebondenKleef = ""
        lsBlootstellingHechtgebondenVeeg = ""
        lsBlootstellingNietHechtgebondenMateriaal = ""
        lsBlootstellingNietHechtgebondenLucht = ""
        lsBlootstellingNietHechtgebondenKleef = ""
        lsBlootstellingNietHechtgebondenVeeg = ""
        lsBlootstellingOnbekendMateriaal = ""
        lsBlootstellingOnbekendLucht = ""
        lsBlootstellingOnbekendKleef = ""
        lsBlootstellingOnbekendVeeg = ""
        lsBlootstellingMethodeBepalen = Loader.ResourceLoader.DecryptString(5906)
        lsProjectCodeLong = Loader.ResourceLoader.DecryptString(5912)
        ' These defaults match the fallbacks used during validation below. When the ini is read,
        ' though, the code-length field is reset to 50 before parsing; if parsing fails, 50 lies
        ' outside 5 to 20 and the range check turns it into 15.
        liRuimtenaamLengte = 50
        liComplexOverzichtCodeLengte = 15
        liThumbSize = 200
        ldKritischeGrensDiskRuimte = 1
        lsBOnderzoekAdviesSetYesOptionAuto = Loader.ResourceLoader.DecryptString(5918)
        lsBonderzoekAdviesDisable0OptionSetting = Loader.ResourceLoader.DecryptString(5924)
        ReadIniAlgemeenComputer()

        Dim lio As iniFile = Nothing
        Try
            lio = New iniFile(IniPathPrefix & Loader.ResourceLoader.DecryptString(5930))
        Catch ex As Exception


        End Try
        ' Without the ini file the method ends here and all fields keep the defaults set above.
        If Not System.IO.File.Exists(lio.FileName) Then Exit Sub

        ' Any exception in this block ends reading. Fields assigned before it keep their ini
        ' values, and later ones keep their defaults.
        Try
            'eigenschappen 

            lsBackcolorVerplichtWerkvoorbereiding = lio.GetAppSetting(Loader.ResourceLoader.DecryptString(5970), Loader.ResourceLoader.DecryptString(6006), Loader.ResourceLoader.DecryptString(6094))
            lsBackcolorVerplichtInventarisatie = lio.GetAppSetting(Loader.ResourceLoader.DecryptString(6110), Loader.ResourceLoader.DecryptString(6146), Loader.ResourceLoader.DecryptString(6228))
            lsBackcolorVerplichtRapportage = lio.GetAppSetting(Loader.ResourceLoader.DecryptString(6244), Loader.ResourceLoader.DecryptString(6280), Loader.ResourceLoader.DecryptString(6354))
            lsMeldingsformulierProjectcode = lio.GetAppSetting(Loader.ResourceLoader.DecryptString(6370), Loader.ResourceLoader.DecryptString(6408), Loader.ResourceLoader.DecryptString(6448))
            lsMeldingsformulierOrdernummer = lio.GetAppSetting(Loader.ResourceLoader.DecryptString(6454), Loader.ResourceLoader.DecryptString(6492), Loader.ResourceLoader.DecryptString(6532))
            lsShowMeldingFormulierNaLAVSMelding = lio.GetAppSetting(Loader.ResourceLoader.DecryptString(6538), Loader.ResourceLoader.DecryptString(6576), Loader.ResourceLoader.DecryptString(6646))
            lsMeldingsformulierDIAAantalIpvNamen = lio.GetAppSetting(Loader.ResourceLoader.DecryptString(6652), Loader.ResourceLoader.DecryptString(6690), Loader.ResourceLoader.DecryptString(6720))
            ' A missing or empty exposure entry stays empty, which callers report as not configured;
            ' a filled one goes through CInt, so a non-numeric entry throws. The catch then skips
            ' every later assignment in this block, including the method check. Those fields keep
            ' their earlier values: empty, or the default method from above.
            Try
                lsBlootstellingHechtgebondenMateriaal = GetalOfLeeg(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(6726), Loader.ResourceLoader.DecryptString(6756), ""))
                lsBlootstellingHechtgebondenLucht = GetalOfLeeg(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(6830), Loader.ResourceLoader.DecryptString(6860), ""))
                lsBlootstellingHechtgebondenKleef = GetalOfLeeg(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(6926), Loader.ResourceLoader.DecryptString(6956), ""))
                lsBlootstellingHechtgebondenVeeg = GetalOfLeeg(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(7022), Loader.ResourceLoader.DecryptString(7052), ""))
                lsBlootstellingNietHechtgebondenMateriaal = GetalOfLeeg(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(7116), Loader.ResourceLoader.DecryptString(7146), ""))
                lsBlootstellingNietHechtgebondenLucht = GetalOfLeeg(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(7228), Loader.ResourceLoader.DecryptString(7258), ""))
                lsBlootstellingNietHechtgebondenKleef = GetalOfLeeg(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(7332), Loader.ResourceLoader.DecryptString(7362), ""))
                lsBlootstellingNietHechtgebondenVeeg = GetalOfLeeg(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(7436), Loader.ResourceLoader.DecryptString(7466), ""))
                lsBlootstellingOnbekendMateriaal = GetalOfLeeg(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(7538), Loader.ResourceLoader.DecryptString(7568), ""))
                lsBlootstellingOnbekendLucht = GetalOfLeeg(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(7632), Loader.ResourceLoader.DecryptString(7662), ""))
                lsBlootstellingOnbekendKleef = GetalOfLeeg(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(7718), Loader.ResourceLoader.DecryptString(7748), ""))
                lsBlootstellingOnbekendVeeg = GetalOfLeeg(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(7804), Loader.ResourceLoader.DecryptString(7834), ""))
                lsBlootstellingMethodeBepalen = lio.GetAppSetting(Loader.ResourceLoader.DecryptString(7888), Loader.ResourceLoader.DecryptString(7918), "")
                ' A missing or empty method entry is replaced by a default, which is also written
                ' back into the ini, so reading the settings can change the file on disk.
                If lsBlootstellingMethodeBepalen = "" Then
                    lsBlootstellingMethodeBepalen = Loader.ResourceLoader.DecryptString(7950)
                    lio.WriteString(Loader.ResourceLoader.DecryptString(7956), Loader.ResourceLoader.DecryptString(7986), lsBlootstellingMethodeBepalen)
                End If

                ' Any value other than the two accepted ones is replaced by a fallback in memory
                ' only; the ini keeps the unaccepted value.
                If lsBlootstellingMethodeBepalen <> Loader.ResourceLoader.DecryptString(8018) And lsBlootstellingMethodeBepalen <> Loader.ResourceLoader.DecryptString(8024) Then
                    lsBlootstellingMethodeBepalen = Loader.ResourceLoader.DecryptString(8030)
                End If

            Catch ex As Exception

            End Try

            lsProjectCodeLong = lio.GetAppSetting(Loader.ResourceLoader.DecryptString(8036), Loader.ResourceLoader.DecryptString(8054), Loader.ResourceLoader.DecryptString(8088))

            ' The reset to 50 means a value that fails CInt leaves 50. CInt rounds to even, so
            ' "10.5" becomes 10 and passes, while "9" is outside 10 to 1000 and becomes 50.
            liRuimtenaamLengte = 50
            Dim lsRuimtenaamLengte As String = CorrigeerDecimaal(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(8094), Loader.ResourceLoader.DecryptString(8112), Loader.ResourceLoader.DecryptString(8144)))
            Try
                liRuimtenaamLengte = CInt(lsRuimtenaamLengte)
            Catch ex As Exception

            End Try
            If liRuimtenaamLengte < 10 Or liRuimtenaamLengte > 1000 Then
                liRuimtenaamLengte = 50
            End If

            liComplexOverzichtCodeLengte = 50
            Dim lsComplexOverzichtCodeLengte As String = CorrigeerDecimaal(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(8152), Loader.ResourceLoader.DecryptString(8170), Loader.ResourceLoader.DecryptString(8214)))
            Try
                liComplexOverzichtCodeLengte = CInt(lsComplexOverzichtCodeLengte)
            Catch ex As Exception

            End Try
            ' Example: an entry of 25 is above 20 and becomes 15, while 5 and 20 are both kept,
            ' because the bounds are inclusive.
            If liComplexOverzichtCodeLengte < 5 Or liComplexOverzichtCodeLengte > 20 Then
                liComplexOverzichtCodeLengte = 15
            End If

            liThumbSize = 200
            Dim lsThumbnailpix As String = CorrigeerDecimaal(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(8222), Loader.ResourceLoader.DecryptString(8240), Loader.ResourceLoader.DecryptString(8262)))
            Try
                liThumbSize = CInt(lsThumbnailpix)
            Catch ex As Exception

            End Try
            ' The lower bound is 99, not 100, so 99 is kept; 50 or 1001 becomes 200.
            If liThumbSize < 99 Or liThumbSize > 1000 Then
                liThumbSize = 200
            End If

            Dim lsKritischeGrensDiskRuimte As String = CorrigeerDecimaal(lio.GetAppSetting(Loader.ResourceLoader.DecryptString(8272), Loader.ResourceLoader.DecryptString(8290), Loader.ResourceLoader.DecryptString(8342)))
            ' Only a lower bound applies: any value below 0.5, negatives included, becomes 1, and
            ' large values are kept as read.
            ldKritischeGrensDiskRuimte = 1
            Try
                ldKritischeGrensDiskRuimte = CDbl(lsKritischeGrensDiskRuimte)
            Catch ex As Exception
            End Try
            If ldKritischeGrensDiskRuimte < 0.5 Then
                ldKritischeGrensDiskRuimte = 1
            End If

            ' These two option strings are stored as read, with no check against a set of allowed
            ' values.
            lsBOnderzoekAdviesSetYesOptionAuto = lio.GetAppSetting(Loader.ResourceLoader.DecryptString(8348), Loader.ResourceLoader.DecryptString(8366), Loader.ResourceLoader.DecryptString(8434))
            lsBonderzoekAdviesDisable0OptionSetting = lio.GetAppSetting(Loader.ResourceLoader.DecryptString(8440), Loader.ResourceLoader.DecryptString(8458), Loader.ResourceLoader.DecryptString(8536))

        Catch ex As Exception

        End Try

    End Sub

    ' An exposure value as a whole number, or "" when the entry is missing or empty.
    Private Function GetalOfLeeg(ByVal lsWaarde As String) As String
        ' An empty entry passes through unchanged, so "not configured" stays distinguishable from
        ' zero.
        If lsWaarde = "" Then Return ""
        ' CInt rounds to even, so "2.5" gives "2" and "3.5" gives "4". Non-numeric text throws,
        ' and the exception is left to the caller's Try block.
        Return CInt(lsWaarde).ToString
    End Function


#End Region

End Class
