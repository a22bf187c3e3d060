' Stand-in for Microsoft Word (Microsoft.Office.Interop.Word), which can't be had here: only the
' members the report module calls. A document is plain text: what the report sends is kept in
' Content, and SaveAs writes it to the file as text, so a report made here can be read.
Namespace Microsoft.Office.Interop.Word

    Public Class Application
        Public ReadOnly Documents As New Documents

        Public Sub Quit()
            Documents.Items.Clear()
        End Sub
    End Class

    Public Class Documents
        Friend ReadOnly Items As New List(Of Document)

        ''' <summary>A new document starts empty: the template's text is not taken over.</summary>
        Public Function Add(Optional ByVal Template As String = "") As Document
            Dim doc As New Document
            Items.Add(doc)
            Return doc
        End Function
    End Class

    Public Class Document
        Public ReadOnly Content As New Range

        Public Sub SaveAs(ByVal FileName As String)
            IO.File.WriteAllText(FileName, Content.Text)
        End Sub
    End Class

    Public Class Range
        Private ReadOnly buffer As New Text.StringBuilder

        Public ReadOnly Property Text As String
            Get
                Return buffer.ToString()
            End Get
        End Property

        Public Sub InsertAfter(ByVal Text As String)
            buffer.Append(Text)
        End Sub
    End Class

    Public Class Table
    End Class

End Namespace
