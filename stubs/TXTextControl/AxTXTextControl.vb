' Stand-in for the TX Text Control ActiveX editor (AxTx4oleLib.AxTXTextControl), which can't run
' here. A plain WinForms control that holds the text, tables and fields put in through its
' members, shows them as text and saves them as a text file. Only the members the program calls.
Imports System.ComponentModel
Imports System.IO
Imports System.Text

Namespace Global.AxTx4oleLib

    Public Class AxTXTextControl
        Inherits AxTXControl

        Public Event Change As EventHandler

        ' The document: text runs, fields (FieldId > 0) and tables (TableId > 0), in order.
        Private Class DocumentPart
            Public Text As String = ""
            Public FieldId As Integer
            Public FieldData As String = ""
            Public TableId As Integer
            Public Cells(,) As String
            Public Attributes As New Dictionary(Of String, Integer)

            Public ReadOnly Property IsText As Boolean
                Get
                    Return FieldId = 0 AndAlso TableId = 0
                End Get
            End Property

            Public Function Render() As String
                If TableId = 0 Then Return Text
                Dim lsTable As New StringBuilder
                For r As Integer = 0 To Cells.GetLength(0) - 1
                    For c As Integer = 0 To Cells.GetLength(1) - 1
                        lsTable.Append(Cells(r, c)).Append(If(c < Cells.GetLength(1) - 1, vbTab, vbLf))
                    Next
                Next
                Return lsTable.ToString
            End Function
        End Class

        Private ReadOnly _parts As New List(Of DocumentPart)
        Private _selStart As Integer
        Private _selLength As Integer
        Private _fieldCurrent As Integer
        Private _lastFieldId As Integer

        ''' <summary>
        ''' FontName through ViewMode, and TableGridLines below, are only stored; nothing drawn or
        ''' saved depends on them, while TX Text Control applies them to the text and tables it
        ''' shows.
        ''' </summary>
        Public Property FontName As String = "Arial"
        Public Property FontBold As Integer
        Public Property FontSize As Integer = 10
        Public Property Alignment As Integer
        Public Property ViewMode As Integer
        Public Property TableGridLines As Boolean
        Public Property FormatSelection As Boolean
        Public Property PageHeight As Integer = 16838
        Public Property PageMarginT As Integer = 1440
        Public Property PageMarginB As Integer = 1440
        Public Property PageMarginL As Integer = 1440
        Public Property PageMarginR As Integer = 1440
        ''' <summary>
        ''' The four bar and ruler handles are only stored, so no button bar, ruler or status bar is
        ''' ever connected, unlike TX Text Control, which links those separate controls through
        ''' these handles.
        ''' </summary>
        Public Property ButtonBarHandle As Integer
        Public Property RulerHandle As Integer
        Public Property VerticalRulerHandle As Integer
        Public Property StatusBarHandle As Integer

        Public Sub New()
            BackColor = Color.White
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        ''' <summary>The whole document as plain text: table cells end with a tab, rows with a line feed.</summary>
        Public Overrides Property Text As String
            Get
                Dim lsText As New StringBuilder
                For Each part In _parts
                    lsText.Append(part.Render())
                Next
                Return lsText.ToString
            End Get
            Set(value As String)
                _parts.Clear()
                _selStart = 0 : _selLength = 0
                If value <> "" Then _parts.Add(New DocumentPart With {.Text = value})
                OnDocumentChanged()
            End Set
        End Property

        Public Property SelStart As Integer
            Get
                Return _selStart
            End Get
            Set(value As Integer)
                _selStart = Math.Max(0, Math.Min(value, Text.Length))
                _selLength = Math.Min(_selLength, Text.Length - _selStart)
            End Set
        End Property

        Public Property SelLength As Integer
            Get
                Return _selLength
            End Get
            Set(value As Integer)
                _selLength = Math.Max(0, Math.Min(value, Text.Length - _selStart))
            End Set
        End Property

        ''' <summary>Replaces the selection with the text; the caret ends after it.</summary>
        Public Property SelText As String
            Get
                Return Text.Substring(_selStart, _selLength)
            End Get
            Set(value As String)
                RemoveSelection()
                Dim liIndex As Integer = SplitAt(_selStart)
                _selStart = StartOf(liIndex)
                _parts.Insert(liIndex, New DocumentPart With {.Text = If(value, "")})
                _selStart += If(value, "").Length
                OnDocumentChanged()
            End Set
        End Property

        ''' <summary>Pages of the document, at a line height of 12 points (240 twips).</summary>
        Public ReadOnly Property CurrentPages As Integer
            Get
                Dim liLinesPerPage As Integer = Math.Max(1, (PageHeight - PageMarginT - PageMarginB) \ 240)
                ' Only line feeds count as lines: long lines are not wrapped and font size plays
                ' no part, so this can be lower than the page count TX Text Control lays out.
                Dim liLines As Integer = Text.Split(CChar(vbLf)).Length
                Return Math.Max(1, CInt(Math.Ceiling(liLines / liLinesPerPage)))
            End Get
        End Property

        ''' <summary>Inserts a table of empty cells at Position, or at the caret when Position is -1.</summary>
        Public Sub TableInsert(ByVal Rows As Integer, ByVal Columns As Integer, ByVal Position As Integer, ByVal TableId As Integer)
            Dim liIndex As Integer = SplitAt(If(Position = -1, _selStart, Position))
            Dim loTable As New DocumentPart With {.TableId = TableId}
            ReDim loTable.Cells(Rows - 1, Columns - 1)
            For r As Integer = 0 To Rows - 1
                For c As Integer = 0 To Columns - 1
                    loTable.Cells(r, c) = ""
                Next
            Next
            _parts.Insert(liIndex, loTable)
            OnDocumentChanged()
        End Sub

        Public ReadOnly Property TableRows(ByVal TableId As Integer) As Integer
            Get
                Dim loTable = FindTable(TableId)
                Return If(loTable Is Nothing, 0, loTable.Cells.GetLength(0))
            End Get
        End Property

        Public Property TableCellText(ByVal TableId As Integer, ByVal Row As Integer, ByVal Column As Integer) As String
            Get
                Return FindTable(TableId).Cells(Row - 1, Column - 1)
            End Get
            Set(value As String)
                FindTable(TableId).Cells(Row - 1, Column - 1) = If(value, "").Replace(vbTab, " ").Replace(vbLf, " ")
                OnDocumentChanged()
            End Set
        End Property

        ''' <summary>The position of the cell's first character, counted from 1.</summary>
        Public ReadOnly Property TableCellStart(ByVal TableId As Integer, ByVal Row As Integer, ByVal Column As Integer) As Integer
            Get
                Dim loTable = FindTable(TableId)
                Dim liPosition As Integer = StartOf(_parts.IndexOf(loTable))
                For r As Integer = 0 To Row - 1
                    For c As Integer = 0 To loTable.Cells.GetLength(1) - 1
                        If r = Row - 1 AndAlso c = Column - 1 Then Return liPosition + 1
                        liPosition += loTable.Cells(r, c).Length + 1
                    Next
                Next
                Return liPosition + 1
            End Get
        End Property

        ''' <summary>
        ''' Attributes are kept per row, column and attribute and read back unchanged, but never
        ''' change how the table is drawn or saved, unlike TX Text Control, where they change the
        ''' cell's look.
        ''' </summary>
        Public Property TableCellAttribute(ByVal TableId As Integer, ByVal Row As Integer, ByVal Column As Integer, ByVal Attribute As Tx4oleLib.TableCellAttributeConstants) As Integer
            Get
                Dim liValue As Integer
                FindTable(TableId).Attributes.TryGetValue(Row & "," & Column & "," & Attribute, liValue)
                Return liValue
            End Get
            Set(value As Integer)
                FindTable(TableId).Attributes(Row & "," & Column & "," & Attribute) = value
            End Set
        End Property

        ''' <summary>Puts a field at the selection; with no text of its own it holds the selected text.</summary>
        Public Function FieldInsert(ByVal FieldText As String) As Boolean
            Dim lsText As String = If(FieldText <> "", FieldText, SelText)
            RemoveSelection()
            Dim liIndex As Integer = SplitAt(_selStart)
            _lastFieldId += 1
            _parts.Insert(liIndex, New DocumentPart With {.FieldId = _lastFieldId, .Text = lsText})
            _fieldCurrent = _lastFieldId
            _selStart = StartOf(liIndex) + lsText.Length
            OnDocumentChanged()
            Return True
        End Function

        Public Property FieldCurrent As Integer
            Get
                Return _fieldCurrent
            End Get
            Set(value As Integer)
                _fieldCurrent = value
            End Set
        End Property

        Public Property FieldData(ByVal FieldId As Integer) As String
            Get
                Return FindField(FieldId).FieldData
            End Get
            Set(value As String)
                FindField(FieldId).FieldData = value
            End Set
        End Property

        ''' <summary>The position of the current field's first character, counted from 1.</summary>
        Public ReadOnly Property FieldStart As Integer
            Get
                Return StartOf(_parts.IndexOf(FindField(_fieldCurrent))) + 1
            End Get
        End Property

        ''' <summary>The field that follows FieldId in the document (the first one for 0), or 0 after the last.</summary>
        Public Function FieldNext(ByVal FieldId As Integer, ByVal FieldType As Integer) As Integer
            Dim lbPassed As Boolean = (FieldId = 0)
            For Each part In _parts
                If part.FieldId > 0 Then
                    If lbPassed Then Return part.FieldId
                    If part.FieldId = FieldId Then lbPassed = True
                End If
            Next
            Return 0
        End Function

        ''' <summary>Writes the document, or only the selection, as text from Position on; the format is always plain text.</summary>
        Public Sub Save(ByVal FileName As String, ByVal Position As Integer, ByVal Format As Integer, ByVal SelectionOnly As Boolean)
            Dim lsText As String = If(SelectionOnly, SelText, Text)
            lsText = lsText.Substring(Math.Min(Math.Max(0, Position), lsText.Length))
            File.WriteAllText(FileName, lsText.Replace(vbLf, vbCrLf), Encoding.Default)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using loFormat As New StringFormat
                loFormat.SetTabStops(0, {200.0F})
                e.Graphics.DrawString(Text, Font, Brushes.Black, New RectangleF(10, 10, Width - 20, Height - 20), loFormat)
            End Using
        End Sub

        Private Sub OnDocumentChanged()
            Invalidate()
            RaiseEvent Change(Me, EventArgs.Empty)
        End Sub

        Private Function FindTable(ByVal TableId As Integer) As DocumentPart
            Return _parts.Find(Function(p) p.TableId = TableId)
        End Function

        Private Function FindField(ByVal FieldId As Integer) As DocumentPart
            Return _parts.Find(Function(p) p.FieldId = FieldId)
        End Function

        Private Function StartOf(ByVal PartIndex As Integer) As Integer
            Dim liPosition As Integer = 0
            For i As Integer = 0 To PartIndex - 1
                liPosition += _parts(i).Render().Length
            Next
            Return liPosition
        End Function

        ''' <summary>
        ''' The part index where something that starts at Position goes. A text run is split there;
        ''' a position inside a table or field moves to its end.
        ''' </summary>
        Private Function SplitAt(ByVal Position As Integer) As Integer
            Dim liPosition As Integer = 0
            For i As Integer = 0 To _parts.Count - 1
                If Position <= liPosition Then Return i
                Dim liLength As Integer = _parts(i).Render().Length
                If Position < liPosition + liLength Then
                    If Not _parts(i).IsText Then Return i + 1
                    _parts.Insert(i + 1, New DocumentPart With {.Text = _parts(i).Text.Substring(Position - liPosition)})
                    _parts(i).Text = _parts(i).Text.Substring(0, Position - liPosition)
                    Return i + 1
                End If
                liPosition += liLength
            Next
            Return _parts.Count
        End Function

        ''' <summary>Removes the selected characters of text runs; tables and fields in it stay.</summary>
        Private Sub RemoveSelection()
            If _selLength = 0 Then Exit Sub
            Dim liFrom As Integer = _selStart, liTo As Integer = _selStart + _selLength, liPosition As Integer = 0
            For Each part In _parts
                Dim liLength As Integer = part.Render().Length
                If part.IsText AndAlso liPosition < liTo AndAlso liPosition + liLength > liFrom Then
                    Dim liCutFrom As Integer = Math.Max(liFrom, liPosition) - liPosition
                    Dim liCutTo As Integer = Math.Min(liTo, liPosition + liLength) - liPosition
                    part.Text = part.Text.Remove(liCutFrom, liCutTo - liCutFrom)
                End If
                liPosition += liLength
            Next
            _selLength = 0
        End Sub

    End Class

End Namespace
