' ReadConfigFile reads a line-oriented job file, named by StaticTables.TextValueAG, into shared
' fields of StaticTables and ReportHelpers, and then hands off to WriteSpecFile. Every value sits
' at a fixed position, so the order of the LineInput and Input calls is the file format. A line
' equal to StaticTables.TextValueN does two jobs. It ends a run of continuation lines that are
' appended to the field before them. It also flags an optional block, and when the flag is absent
' the line just read is used as the next field. Counts read with Input size 1-based arrays, which
' hold the entries that follow. Read failures jump to ReadError, which closes the file and
' rethrows, while FileOpenError only sets a flag while a referenced file's existence is checked.
Imports LookupTables
Imports AsbestosReportTools
Imports ReportTexts

Namespace App.Configuration
Partial Module ConfigFileReader


   ''' <summary>
   ''' Each read takes the next line or value from the stream, so one read too many or too few
   ''' shifts every later field by one position without raising an error; any change to the layout
   ''' must keep reader and writer in the same order.
   ''' </summary>
   Public Sub ReadConfigFile()

        Dim t As Integer
      ' These are declared As Object, so the For loops below run late-bound, with bounds taken
      ' straight from counts read in the file.
      Dim ForInt As Object
      Dim ForInt3 As Object
      Dim LoopCounter As Integer

      ' FreeFile returns an unused file number; t stays open until FileClose at the normal end or
      ' in ReadError.
      t = FreeFile()

      ' The file is opened before the ReadError handler is installed, so an exception from this
      ' FileOpen leaves the method directly instead of passing through ReadError.
      FileOpen(t, StaticTables.TextValueAG, OpenMode.Input, OpenAccess.Read, OpenShare.Shared) ' Open file.
      On Error GoTo ReadError


      ' These are implicitly Object; errorFlag is shared between the existence check further down
      ' and the FileOpenError handler, which sets it to 1.
      Dim originalName, errorFlag, checkFile, filNam
      Dim LineIn As String

      ' The first two lines are read only to move past them; LineIn is overwritten without being
      ' used.
      LineIn = LineInput(t)

      LineIn = LineInput(t)
      StaticTables.TextValueBB = LineInput(t)
      ' TextValueBB and TextValueBA are joined in an order that depends on BB's last character: if
      ' it equals string 5864, BB comes first, otherwise BA comes first. An empty BB leaves
      ' CombinedPath as TextValueBA alone.
      If Len(StaticTables.TextValueBB) > 0 Then
         If Right(StaticTables.TextValueBB, 1) = TextResources.StringTable.GetString(5864) Then
            ReportHelpers.CombinedPath = StaticTables.TextValueBB & StaticTables.TextValueBA
         Else
            ReportHelpers.CombinedPath = StaticTables.TextValueBA & StaticTables.TextValueBB
         End If
      Else
         ReportHelpers.CombinedPath = StaticTables.TextValueBA
      End If
      ' The next ten lines are plain single-line fields, read in file order with no markers
      ' between them.
      StaticTables.TextValueAS = LineInput(t)
      ReportHelpers.HeaderTextA = LineInput(t)
      StaticTables.TextValueHL = LineInput(t)
      ReportHelpers.HeaderTextB = LineInput(t)
      ReportHelpers.HeaderTextC = LineInput(t)
      ReportHelpers.HeaderTextD = LineInput(t)
      StaticTables.TextValueAW = LineInput(t)
      ReportHelpers.ServiceDateFrom = LineInput(t) ' date of service from
      ReportHelpers.ServiceDateTo = LineInput(t) ' date of service to
      StaticTables.TextValueAY = LineInput(t) ' duration 

      ' Optional block: when this line is the marker, three lines follow for TextValueE,
      ' TextValueF and TextValueAU. When it is not, the line itself is TextValueAU, and E and F
      ' keep whatever they held before.
      LineIn = LineInput(t)
      If LineIn = StaticTables.TextValueN Then

         StaticTables.TextValueE = LineInput(t) ' vehicle type
         StaticTables.TextValueF = LineInput(t) ' vehicle value
         StaticTables.TextValueAU = LineInput(t) ' vehicle other
      Else
         StaticTables.TextValueAU = LineIn
      End If

      StaticTables.TextValueAZ = LineInput(t) ' Description of property
      ' When the description contains string 5870, it is split in two. TextValueG takes the text
      ' from five characters past the start of string 5884, so a match at position 10 gives text
      ' from position 15 on. TextValueAZ is cut back to the characters before string 5898.
      If InStr(StaticTables.TextValueAZ, TextResources.StringTable.GetString(5870)) > 0 Then
         StaticTables.TextValueG = Mid(StaticTables.TextValueAZ, InStr(StaticTables.TextValueAZ, TextResources.StringTable.GetString(5884)) + 5) ' lot number
         StaticTables.TextValueAZ = Left(StaticTables.TextValueAZ, InStr(StaticTables.TextValueAZ, TextResources.StringTable.GetString(5898)) - 1) ' lot number
      End If
      ReportHelpers.StreetNumber = LineInput(t) ' street number
      ReportHelpers.StreetName = LineInput(t) ' street name
      ReportHelpers.StreetType = LineInput(t) ' street type
      ReportHelpers.Suburb = LineInput(t) ' suburb
      ReportHelpers.State = LineInput(t) ' state

      ' Continuation loop: each further line is appended to State with separator 5912 until a
      ' marker line. The marker itself is consumed and never stored. If the file ends first,
      ' LineInput throws and control goes to ReadError.
      While True
         LineIn = LineInput(t)
         If LineIn = StaticTables.TextValueN Then Exit While
         ReportHelpers.State = ReportHelpers.State & TextResources.StringTable.GetString(5912) + LineIn
      End While

      ReportHelpers.ContactPerson = LineInput(t) ' contact person
      ReportHelpers.PhoneNumber = LineInput(t) ' phone number
      ReportHelpers.ContactAddress = LineInput(t) ' contact address
      ' Optional contact block: with the marker present, eleven contact fields, a continuation
      ' loop for ContactState and the cross street number follow. Without it, the line read is the
      ' cross street number and the contact fields are left untouched.
      LineIn = LineInput(t)
      If LineIn = StaticTables.TextValueN Then
         ReportHelpers.ContactStreetNumber = LineInput(t) ' contact address number
         ReportHelpers.ContactStreetName = LineInput(t) ' street name
         ReportHelpers.ContactStreetType = LineInput(t) ' street type
         ReportHelpers.ContactSuburb = LineInput(t) ' suburb
         ReportHelpers.ContactState = LineInput(t) ' state
         While True
            LineIn = LineInput(t)
            If LineIn = StaticTables.TextValueN Then Exit While
            ReportHelpers.ContactState = ReportHelpers.ContactState & TextResources.StringTable.GetString(5920) + LineIn
         End While
         ReportHelpers.ContactPostcode = LineInput(t) ' postcode
         ReportHelpers.ExtraTextA = LineInput(t)
         ReportHelpers.ExtraTextB = LineInput(t)
         ReportHelpers.ExtraTextC = LineInput(t)
         ReportHelpers.ExtraTextD = LineInput(t)
         ReportHelpers.ExtraTextE = LineInput(t)
         ReportHelpers.ExtraTextF = LineInput(t)
         ReportHelpers.CrossStreetNumber = LineInput(t) ' cross street number
      Else
         ReportHelpers.CrossStreetNumber = LineIn
      End If
      ReportHelpers.CrossStreetType = LineInput(t) ' cross street type
      ReportHelpers.CrossStreetSuburb = LineInput(t) ' cross street suburb
      ReportHelpers.CrossStreetState = LineInput(t) ' cross street state
      StaticTables.TextValueBX = LineInput(t)

      ReportHelpers.DetailTextA = LineInput(t)

      StaticTables.TextValueCW = LineInput(t)

      ' TextValueCW names another file. A blank or whitespace-only value skips the check.
      ' Otherwise the file is opened only to test that it exists and is closed again straight
      ' away.
      If Trim(StaticTables.TextValueCW) <> "" Then
         errorFlag = 0
         ' Here the handler is switched to FileOpenError, so a failed open sets errorFlag to 1 and
         ' resumes, rather than aborting the whole read.
         On Error GoTo FileOpenError
         checkFile = FreeFile()
         FileOpen(checkFile, StaticTables.TextValueCW, OpenMode.Input, OpenAccess.Read, OpenShare.Shared, -1)
         ' ReadError is restored right after the probe, so later read failures still close t and
         ' rethrow.
         On Error GoTo ReadError
         If errorFlag = 1 Then
            originalName = StaticTables.TextValueCW
            ' Second attempt relative to the default output folder; for example, a value of
            ' "a.txt" becomes DefaultOutputPath & "a.txt".
            StaticTables.TextValueCW = ReportHelpers.DefaultOutputPath & StaticTables.TextValueCW
            errorFlag = 0
 
            On Error GoTo FileOpenError
            checkFile = FreeFile()
            FileOpen(checkFile, StaticTables.TextValueCW, OpenMode.Input, OpenAccess.Read, OpenShare.Shared, -1)
            On Error GoTo ReadError
            If errorFlag = 1 Then
               ' Both attempts failed. The message shows the name exactly as it appeared in the
               ' job file, not the prefixed path.
               ReportBuilder.ShowMessage(TextResources.StringTable.GetString(5928) + originalName + TextResources.StringTable.GetString(5992), MsgBoxStyle.Exclamation, Nothing)
               ' TextValueCW is cleared so that later code finds no file reference instead of a
               ' path that does not open.
               StaticTables.TextValueCW = ""
            Else
               FileClose(checkFile)
            End If
         Else
            FileClose(checkFile)
         End If
      End If
      ' The real-property fields that follow each take a first line plus a marker-ended
      ' continuation loop, each with its own separator string; TextValueFX, FZ and FQ are single
      ' lines with no loop.
      ReportHelpers.PropertyStreetNumber = LineInput(t) ' real property street number
      ReportHelpers.PropertyStreetName = LineInput(t) ' real property street name

      While True
         LineIn = LineInput(t)
         If LineIn = StaticTables.TextValueN Then Exit While
         ReportHelpers.PropertyStreetName = ReportHelpers.PropertyStreetName & TextResources.StringTable.GetString(6392) + LineIn
      End While

      StaticTables.TextValueGD = LineInput(t) ' real property street type

      While True
         LineIn = LineInput(t)
         If LineIn = StaticTables.TextValueN Then Exit While
         StaticTables.TextValueGD = StaticTables.TextValueGD & TextResources.StringTable.GetString(6400) + LineIn
      End While

      StaticTables.TextValueFR = LineInput(t) ' real property suburb

      While True
         LineIn = LineInput(t)
         If LineIn = StaticTables.TextValueN Then Exit While
         StaticTables.TextValueFR = StaticTables.TextValueFR & TextResources.StringTable.GetString(6408) + LineIn
      End While

      StaticTables.RealPropertyState = LineInput(t) ' real property state

      While True
         LineIn = LineInput(t)
         If LineIn = StaticTables.TextValueN Then Exit While
         StaticTables.RealPropertyState = StaticTables.RealPropertyState & TextResources.StringTable.GetString(6416) + LineIn
      End While

      StaticTables.TextValueFU = LineInput(t) ' real property description

      While True
         LineIn = LineInput(t)
         If LineIn = StaticTables.TextValueN Then Exit While
         StaticTables.TextValueFU = StaticTables.TextValueFU & TextResources.StringTable.GetString(6424) + LineIn
      End While

      StaticTables.TextValueFW = LineInput(t)

      While True
         LineIn = LineInput(t)
         If LineIn = StaticTables.TextValueN Then Exit While
         StaticTables.TextValueFW = StaticTables.TextValueFW & TextResources.StringTable.GetString(6432) + LineIn
      End While

      StaticTables.TextValueFX = LineInput(t)

      StaticTables.TextValueFY = LineInput(t)

      While True
         LineIn = LineInput(t)
         If LineIn = StaticTables.TextValueN Then Exit While
         StaticTables.TextValueFY = StaticTables.TextValueFY & TextResources.StringTable.GetString(6440) + LineIn
      End While

      StaticTables.TextValueFZ = LineInput(t)

      StaticTables.TextValueFQ = LineInput(t)

      StaticTables.TextValueFS = LineInput(t)


      While True
         LineIn = LineInput(t) 'real property title reference
         If LineIn = StaticTables.TextValueN Then Exit While
         StaticTables.TextValueFS = StaticTables.TextValueFS & TextResources.StringTable.GetString(6448) + LineIn
      End While

      ' Slot 1 of TextSlotsBT and TextSlotsBU belongs to the property itself; the group loop
      ' further down fills slot n + 1 for group n.
      StaticTables.TextSlotsBT(1) = LineInput(t)
      While True
         LineIn = LineInput(t)
         If LineIn = StaticTables.TextValueN Then Exit While
         StaticTables.TextSlotsBT(1) = StaticTables.TextSlotsBT(1) & TextResources.StringTable.GetString(6456) + LineIn
      End While

      ' Input reads the values that sit between text lines, each up to a comma or the end of its
      ' line.
      Input(t, StaticTables.TextSlotsBU(1)) ' real property tenement
      ' The record number is split into decimal digits. For 123, Trim(Str) gives "123", so
      ' ShortSlotJ is 1 and ShortSlotV is 23. A value below 10, such as 7, gives J = 7 and V = 0.
      ' Trim removes the leading space that Str puts before positive numbers.
      Input(t, LoopCounter) ' Building or Premises Address Details database record number
      If LoopCounter >= 10 Then
         filNam = Trim(Str(LoopCounter))
         StaticTables.ShortSlotJ = Val(Left(filNam, 1))
         StaticTables.ShortSlotV = Val(Mid(filNam, 2))
      Else
         StaticTables.ShortSlotJ = LoopCounter
         StaticTables.ShortSlotV = 0
      End If
      StaticTables.TextValueDI = LineInput(t)
      ' Unlike the counts below, ShortSlotK is read without any lines following it in this method.
      Input(t, StaticTables.ShortSlotK) ' number of body corporate lot numbers
      Input(t, StaticTables.ShortSlotU) ' total number of property title details
      ' Each title detail is three consecutive lines. ReDim without Preserve allocates fresh
      ' arrays with indices 0 to the count, and only 1 onward is filled. With a count of zero, the
      ' arrays are not reallocated and keep any earlier contents.
      If StaticTables.ShortSlotU > 0 Then
         ReDim StaticTables.TextSlotsDA(StaticTables.ShortSlotU)
         ReDim StaticTables.TextSlotsDB(StaticTables.ShortSlotU)
         ReDim StaticTables.TextSlotsDC(StaticTables.ShortSlotU)

         For ForInt = 1 To StaticTables.ShortSlotU
            StaticTables.TextSlotsDA(ForInt) = LineInput(t) ' title type
            StaticTables.TextSlotsDB(ForInt) = LineInput(t) ' prefix
            StaticTables.TextSlotsDC(ForInt) = LineInput(t) ' number
         Next
      End If

      StaticTables.TextValueGE = LineInput(t)
      StaticTables.TextValueGF = LineInput(t)
      ' Optional building block: with the marker, it holds lot, premises-type and level lists, two
      ' counts and their storage locations, and then TextValueGG. Without it, the line read is
      ' TextValueGG and the lists are not touched.
      LineIn = LineInput(t)
      If LineIn = StaticTables.TextValueN Then
         ' Each count is read with Input and is followed by exactly that many lines; a count of
         ' zero or less reads no lines for that list.
         Input(t, StaticTables.LotCount) ' number of real property lots
         If StaticTables.LotCount > 0 Then
            ReDim StaticTables.TextSlotsDS(StaticTables.LotCount)

            For ForInt = 1 To StaticTables.LotCount
               StaticTables.TextSlotsDS(ForInt) = LineInput(t) 'real property lot
            Next
         End If
         Input(t, StaticTables.ShortSlotAG) ' number of building or premises type
         If StaticTables.ShortSlotAG > 0 Then
            ReDim StaticTables.TextSlotsDT(StaticTables.ShortSlotAG)

            For ForInt = 1 To StaticTables.ShortSlotAG
               StaticTables.TextSlotsDT(ForInt) = LineInput(t) ' building or premises onsite location 
            Next
         End If
         ' ShortSlotAH and ShortSlotAJ are followed by a single storage-location line each, not by
         ' a list.
         Input(t, StaticTables.ShortSlotAH) ' number of buildings within the cadastral boundary
         StaticTables.TextValueHN = LineInput(t) 'Buildings within the cadastral boundary storage location
         Input(t, StaticTables.ShortSlotAI) ' number of levels in the building
         If StaticTables.ShortSlotAI > 0 Then
            ReDim StaticTables.TextSlotsDU(StaticTables.ShortSlotAI)
            For ForInt = 1 To StaticTables.ShortSlotAI
               StaticTables.TextSlotsDU(ForInt) = LineInput(t) ' number of levels in the building storage location
            Next
         End If
         Input(t, StaticTables.ShortSlotAJ) ' number of units in the building
         StaticTables.TextValueHO = LineInput(t) ' number of units in the building storage location
         StaticTables.TextValueGG = LineInput(t)
      Else
         StaticTables.TextValueGG = LineIn
      End If

      ' The line is read to keep the stream position in step; the stored value is then replaced by
      ' string 6590, whatever the file held.
      StaticTables.TextValueGH = LineInput(t)

      StaticTables.TextValueGH = TextResources.StringTable.GetString(6590)

      ' Each ancillary building is seven consecutive lines, spread across seven parallel arrays
      ' that share the same index.
      Input(t, StaticTables.ShortSlotAA) ' number of ancillary building 
      If StaticTables.ShortSlotAA > 0 Then
         ReDim StaticTables.TextSlotsDH(StaticTables.ShortSlotAA)
         ReDim StaticTables.AncillaryStreetNames(StaticTables.ShortSlotAA)
         ReDim StaticTables.TextSlotsDJ(StaticTables.ShortSlotAA)
         ReDim StaticTables.TextSlotsDK(StaticTables.ShortSlotAA)
         ReDim StaticTables.TextSlotsDL(StaticTables.ShortSlotAA)
         ReDim StaticTables.TextSlotsDM(StaticTables.ShortSlotAA)
         ReDim StaticTables.AncillaryExtras(StaticTables.ShortSlotAA)
         For ForInt = 1 To StaticTables.ShortSlotAA
            StaticTables.TextSlotsDH(ForInt) = LineInput(t) ' ancillary building onsite number
            StaticTables.AncillaryStreetNames(ForInt) = LineInput(t) ' ancillary building onsite street name
            StaticTables.TextSlotsDJ(ForInt) = LineInput(t) ' ancillary building onsite street type
            StaticTables.TextSlotsDK(ForInt) = LineInput(t) ' ancilary building storage location
            StaticTables.TextSlotsDL(ForInt) = LineInput(t) ' ancillary building description
            StaticTables.TextSlotsDM(ForInt) = LineInput(t) ' ancilary building unit details
            StaticTables.AncillaryExtras(ForInt) = LineInput(t)
         Next
      End If

      ' The next three lists have the same shape: a count, then one line for each entry, into a
      ' freshly sized array.
      Input(t, StaticTables.ShortSlotAC) ' number of controlled hazardous materials register
      If StaticTables.ShortSlotAC > 0 Then
         ReDim StaticTables.TextSlotsDO(StaticTables.ShortSlotAC)
         For ForInt = 1 To StaticTables.ShortSlotAC
            StaticTables.TextSlotsDO(ForInt) = LineInput(t) ' register number
         Next
      End If

      Input(t, StaticTables.ShortSlotAD) ' number of ACM customer data
      If StaticTables.ShortSlotAD > 0 Then
         ReDim StaticTables.TextSlotsDP(StaticTables.ShortSlotAD)
         For ForInt = 1 To StaticTables.ShortSlotAD
            StaticTables.TextSlotsDP(ForInt) = LineInput(t) ' conditions identify 
         Next
      End If

      Input(t, StaticTables.ShortSlotAE) ' number of asbestos identified
      If StaticTables.ShortSlotAE > 0 Then
         ReDim StaticTables.TextSlotsDQ(StaticTables.ShortSlotAE)
         For ForInt = 1 To StaticTables.ShortSlotAE
            StaticTables.TextSlotsDQ(ForInt) = LineInput(t) ' number asbestos
         Next
      End If

      ' This line is skipped before the summary text, which then takes its own continuation loop.
      LineIn = LineInput(t)
      ReportHelpers.SummaryText = LineInput(t)

      While True
         LineIn = LineInput(t)
         If LineIn = StaticTables.TextValueN Then Exit While
         ReportHelpers.SummaryText = ReportHelpers.SummaryText & TextResources.StringTable.GetString(6652) + LineIn
      End While

      ' The blocks from here to the group list follow the same optional pattern. After a marker
      ' come the extra fields and then the field that always follows. With no marker, the line
      ' read is that field, and the extra fields keep their previous values.
      LineIn = LineInput(t)
      If LineIn = StaticTables.TextValueN Then
         StaticTables.TextValueGZ = LineInput(t)
         ReportHelpers.DetailTextB = LineInput(t)
      Else
         ReportHelpers.DetailTextB = LineIn
      End If

      ReportHelpers.HeaderTextC = LineInput(t)

      While True
         LineIn = LineInput(t)
         If LineIn = StaticTables.TextValueN Then Exit While
         ReportHelpers.HeaderTextC = ReportHelpers.HeaderTextC & TextResources.StringTable.GetString(6660) + LineIn
      End While
      ReportHelpers.DetailTextC = LineInput(t)

      ReportHelpers.HeaderTextD = LineInput(t)
      LineIn = LineInput(t)
      If LineIn = StaticTables.TextValueN Then
         ' PrimaryPath is set only when this optional block is present in the file.
         PrimaryPath = LineInput(t)
         ReportHelpers.DetailTextD = LineInput(t)
      Else
         ReportHelpers.DetailTextD = LineIn
      End If
      LineIn = LineInput(t)
      If LineIn = StaticTables.TextValueN Then
         StaticTables.TextValueB = LineInput(t)
         StaticTables.TextValueA = LineInput(t)
         StaticTables.TextValueC = LineInput(t)
         ReportHelpers.DetailTextE = LineInput(t)
      Else
         ReportHelpers.DetailTextE = LineIn
      End If
      LineIn = LineInput(t)
      If LineIn = StaticTables.TextValueN Then
         StaticTables.OptionalText = LineInput(t)
         ReportHelpers.HeaderTextB = LineInput(t)
      Else
         ReportHelpers.HeaderTextB = LineIn
      End If
      ' With the marker, DetailTextF and TextValueGK with its continuation are read, followed by
      ' one more line that is discarded. Without the marker, nothing more is read before the group
      ' count.
      LineIn = LineInput(t)
      If LineIn = StaticTables.TextValueN Then
         ReportHelpers.DetailTextF = LineInput(t)
         StaticTables.TextValueGK = LineInput(t)

         While True
            LineIn = LineInput(t)
            If LineIn = StaticTables.TextValueN Then Exit While
            StaticTables.TextValueGK = StaticTables.TextValueGK & TextResources.StringTable.GetString(6668) + LineIn
         End While
         LineIn = LineInput(t)
      Else
         LineIn = LineIn
      End If

      ' GroupCount must be known before ResizeStringArrays is called, and that call comes before
      ' any per-group field is written.
      Input(t, ReportHelpers.GroupCount)
      ReportHelpers.ResizeStringArrays()
      ' maxColumns holds the largest item count seen so far. ResizeGridArrays is called only when
      ' a group's count is larger than every earlier one; for counts 3, 2 and 5 it runs with 3 and
      ' then 5, and the group of 2 fits without a call.
      Dim maxColumns As Object = 0
      If ReportHelpers.GroupCount > 0 Then

         For ForInt2 As Object = 1 To ReportHelpers.GroupCount
            ' Each group starts with a line that is read and discarded.
            LineIn = LineInput(t)
            ReportHelpers.Labels(ForInt2) = LineInput(t)
            ReportHelpers.GroupDescriptions(ForInt2) = LineInput(t)
            While True
               LineIn = LineInput(t)
               If LineIn = StaticTables.TextValueN Then Exit While
               ReportHelpers.GroupDescriptions(ForInt2) = ReportHelpers.GroupDescriptions(ForInt2) & TextResources.StringTable.GetString(6690) & LineIn
            End While

            ReportHelpers.GroupTextA(ForInt2) = LineInput(t)
            ReportHelpers.GroupTextB(ForInt2) = LineInput(t)
            ReportHelpers.GroupTextC(ForInt2) = LineInput(t)
            ReportHelpers.GroupTextD(ForInt2) = LineInput(t)
            ReportHelpers.GroupNotes(ForInt2) = LineInput(t)
            While True
               LineIn = LineInput(t)
               If LineIn = StaticTables.TextValueN Then Exit While
               ReportHelpers.GroupNotes(ForInt2) = ReportHelpers.GroupNotes(ForInt2) & TextResources.StringTable.GetString(6698) & LineIn
            End While

            ' The group's TextSlotsBT and TextSlotsBU entries sit at index ForInt2 + 1, because
            ' index 1 holds the property's own values.
            StaticTables.TextSlotsBT(ForInt2 + 1) = LineInput(t)
            While True
               LineIn = LineInput(t)
               If LineIn = StaticTables.TextValueN Then Exit While
               StaticTables.TextSlotsBT(ForInt2 + 1) = StaticTables.TextSlotsBT(ForInt2 + 1) & TextResources.StringTable.GetString(6706) + LineIn
            End While
            Input(t, StaticTables.TextSlotsBU(ForInt2 + 1)) ' real property tenement
            ' Optional block: with the marker, three group texts follow and then the item count,
            ' read with Input. Without it, the line just read is stored directly as the item
            ' count; for example, a line "4" gives four items.
            LineIn = LineInput(t)
            If LineIn = StaticTables.TextValueN Then
               ReportHelpers.GroupTextE(ForInt2) = LineInput(t)
               ReportHelpers.GroupTextF(ForInt2) = LineInput(t)
               ReportHelpers.GroupTextG(ForInt2) = LineInput(t)
               Input(t, ReportHelpers.ColumnCounts(ForInt2)) 'number of lots affected
            Else
               ReportHelpers.ColumnCounts(ForInt2) = LineIn
            End If
            If ReportHelpers.ColumnCounts(ForInt2) > maxColumns Then
               maxColumns = ReportHelpers.ColumnCounts(ForInt2)
               ReportHelpers.ResizeGridArrays(maxColumns)
            End If

            ' Each item is a long fixed run of lines, continuation loops and optional blocks; a
            ' count of zero skips the items, but the grid resize above has already been decided.
            If ReportHelpers.ColumnCounts(ForInt2) > 0 Then
               For ForInt3 = 1 To ReportHelpers.ColumnCounts(ForInt2)
                  ' Each item starts with a line that is read and discarded.
                  LineIn = LineInput(t)
                  ReportHelpers.Suffixes(ForInt2, ForInt3) = LineInput(t)
                  ReportHelpers.ItemDescriptions(ForInt2, ForInt3) = LineInput(t)
                  While True
                     LineIn = LineInput(t)
                     If LineIn = StaticTables.TextValueN Then Exit While
                     ReportHelpers.ItemDescriptions(ForInt2, ForInt3) = ReportHelpers.ItemDescriptions(ForInt2, ForInt3) & TextResources.StringTable.GetString(6742) & LineIn
                  End While
                  ReportHelpers.ItemTextA(ForInt2, ForInt3) = LineInput(t)
                  ReportHelpers.ItemTextB(ForInt2, ForInt3) = LineInput(t)
                  ' Nested optional blocks. The first marker brings in C, D and E and a second
                  ' flag; the second marker brings in F and G. When either marker is missing, the
                  ' line read becomes ItemTextG, and the fields that were skipped keep their
                  ' previous values.
                  LineIn = LineInput(t)
                  If LineIn = StaticTables.TextValueN Then
                     ReportHelpers.ItemTextC(ForInt2, ForInt3) = LineInput(t)
                     ReportHelpers.ItemTextD(ForInt2, ForInt3) = LineInput(t)
                     ReportHelpers.ItemTextE(ForInt2, ForInt3) = LineInput(t)
                     LineIn = LineInput(t)
                     If LineIn = StaticTables.TextValueN Then
                        ReportHelpers.ItemTextF(ForInt2, ForInt3) = LineInput(t)
                        ReportHelpers.ItemTextG(ForInt2, ForInt3) = LineInput(t)
                     Else
                        ReportHelpers.ItemTextG(ForInt2, ForInt3) = LineIn
                     End If
                  Else
                     ReportHelpers.ItemTextG(ForInt2, ForInt3) = LineIn
                  End If
                  ReportHelpers.ItemTextH(ForInt2, ForInt3) = LineInput(t)
                  ReportHelpers.ItemTextI(ForInt2, ForInt3) = LineInput(t)
                  ReportHelpers.ItemTextJ(ForInt2, ForInt3) = LineInput(t)
                  ReportHelpers.ItemNotesA(ForInt2, ForInt3) = LineInput(t)
                  While True
                     LineIn = LineInput(t)
                     If LineIn = StaticTables.TextValueN Then Exit While
                     ReportHelpers.ItemNotesA(ForInt2, ForInt3) = ReportHelpers.ItemNotesA(ForInt2, ForInt3) & TextResources.StringTable.GetString(6750) & LineIn
                  End While

                  ' This line is discarded before the K to N fields.
                  LineIn = LineInput(t)
                  ReportHelpers.ItemTextK(ForInt2, ForInt3) = LineInput(t)
                  ReportHelpers.ItemTextL(ForInt2, ForInt3) = LineInput(t)
                  ReportHelpers.ItemTextM(ForInt2, ForInt3) = LineInput(t)
                  ReportHelpers.ItemTextN(ForInt2, ForInt3) = LineInput(t)
                  ' Unlike the blocks above, a missing marker here clears ItemTextO and ItemTextP
                  ' explicitly, so no stale values remain from earlier calls; the line read
                  ' becomes ItemTextQ.
                  LineIn = LineInput(t)
                  If LineIn = StaticTables.TextValueN Then
                     ReportHelpers.ItemTextO(ForInt2, ForInt3) = LineInput(t)
                     ReportHelpers.ItemTextP(ForInt2, ForInt3) = LineInput(t)
                     ReportHelpers.ItemTextQ(ForInt2, ForInt3) = LineInput(t)
                  Else
                     ReportHelpers.ItemTextO(ForInt2, ForInt3) = ""
                     ReportHelpers.ItemTextP(ForInt2, ForInt3) = ""
                     ReportHelpers.ItemTextQ(ForInt2, ForInt3) = LineIn
                  End If
                  ReportHelpers.ItemTextR(ForInt2, ForInt3) = LineInput(t)
                  ' The same clearing happens here: without the marker, S and NotesB are emptied
                  ' and the line read becomes ItemTextT.
                  LineIn = LineInput(t)
                  If LineIn = StaticTables.TextValueN Then
                     ReportHelpers.ItemTextS(ForInt2, ForInt3) = LineInput(t)
                     ReportHelpers.ItemNotesB(ForInt2, ForInt3) = LineInput(t)
                     While True
                        LineIn = LineInput(t)
                        If LineIn = StaticTables.TextValueN Then Exit While
                        ReportHelpers.ItemNotesB(ForInt2, ForInt3) = ReportHelpers.ItemNotesB(ForInt2, ForInt3) & TextResources.StringTable.GetString(6758) & LineIn
                     End While
                     ReportHelpers.ItemTextT(ForInt2, ForInt3) = LineInput(t)
                  Else
                     ReportHelpers.ItemTextS(ForInt2, ForInt3) = ""
                     ReportHelpers.ItemNotesB(ForInt2, ForInt3) = ""
                     ReportHelpers.ItemTextT(ForInt2, ForInt3) = LineIn
                  End If
                  ReportHelpers.ItemTextU(ForInt2, ForInt3) = LineInput(t)
                  ReportHelpers.ItemNotesC(ForInt2, ForInt3) = LineInput(t)
                  While True
                     LineIn = LineInput(t)
                     If LineIn = StaticTables.TextValueN Then Exit While
                     ReportHelpers.ItemNotesC(ForInt2, ForInt3) = ReportHelpers.ItemNotesC(ForInt2, ForInt3) & TextResources.StringTable.GetString(6766) & LineIn
                  End While
                  ReportHelpers.ItemTextV(ForInt2, ForInt3) = LineInput(t)
                  ReportHelpers.ItemNotesD(ForInt2, ForInt3) = LineInput(t)
                  While True
                     LineIn = LineInput(t)
                     If LineIn = StaticTables.TextValueN Then Exit While
                     ReportHelpers.ItemNotesD(ForInt2, ForInt3) = ReportHelpers.ItemNotesD(ForInt2, ForInt3) & TextResources.StringTable.GetString(6774) & LineIn
                  End While

                  ReportHelpers.ItemTextW(ForInt2, ForInt3) = LineInput(t)
                  ReportHelpers.ItemTextX(ForInt2, ForInt3) = LineInput(t)
                  ReportHelpers.ItemNotesE(ForInt2, ForInt3) = LineInput(t)

                  While True
                     LineIn = LineInput(t)
                     If LineIn = StaticTables.TextValueN Then Exit While
                     ReportHelpers.ItemNotesE(ForInt2, ForInt3) = ReportHelpers.ItemNotesE(ForInt2, ForInt3) & TextResources.StringTable.GetString(6782) & LineIn
                  End While
                  ReportHelpers.ItemTextY(ForInt2, ForInt3) = LineInput(t)
                  ' This line is read only to advance the position in the stream.
                  Dim unusedLine As String = LineInput(t)
                  ReportHelpers.Modes(ForInt2, ForInt3) = LineInput(t)
                  ' An empty mode, or one equal to string 6790, is replaced by string 6796, so
                  ' Modes never keeps those two values after the read.
                  If ReportHelpers.Modes(ForInt2, ForInt3) = "" Or ReportHelpers.Modes(ForInt2, ForInt3) = TextResources.StringTable.GetString(6790) Then ReportHelpers.Modes(ForInt2, ForInt3) = TextResources.StringTable.GetString(6796)
                  ReportHelpers.ItemNotesF(ForInt2, ForInt3) = LineInput(t)
                  While True
                     LineIn = LineInput(t)
                     If LineIn = StaticTables.TextValueN Then Exit While
                     ReportHelpers.ItemNotesF(ForInt2, ForInt3) = ReportHelpers.ItemNotesF(ForInt2, ForInt3) & TextResources.StringTable.GetString(6802) & LineIn
                  End While

                  ReportHelpers.ItemTextZ(ForInt2, ForInt3) = LineInput(t)
                  ReportHelpers.ItemNotesG(ForInt2, ForInt3) = LineInput(t)
                  While True
                     LineIn = LineInput(t)
                     If LineIn = StaticTables.TextValueN Then Exit While
                     ReportHelpers.ItemNotesG(ForInt2, ForInt3) = ReportHelpers.ItemNotesG(ForInt2, ForInt3) & TextResources.StringTable.GetString(6810) & LineIn
                  End While

               Next

            End If

         Next

      End If

      ' The job file is closed before the report is started, so WriteSpecFile never runs while this
      ' handle is still in use.
      On Error GoTo 0
      FileClose(t) ' close file

      ' WriteSpecFile runs only after a complete read; any read failure leaves through ReadError
      ' before this point.
      WriteSpecFile() 'Open New File
      ' Exit Sub stops the normal path from falling into the error labels below.
      Exit Sub

' Resume Next continues at the statement after the failed FileOpen, which reinstalls ReadError;
' the errorFlag test that follows then sees 1.
FileOpenError:
      errorFlag = 1
      Resume Next

' The exception is taken from Err first and then rethrown unchanged once t is released. Callers
' receive the original failure, and the file number does not stay open.
ReadError:
      Dim readException As Exception = Err.GetException()
      FileClose(t)
      Throw readException

   End Sub

End Module
End Namespace
