' Stand-in for Microsoft Word (Microsoft.Office.Interop.Word), which can't be had here: only the
' members the report module calls. A document is plain text: what the report sends is kept in
' Content and SaveAs writes it to the file as text, so a report made here can be read.
Namespace Microsoft.Office.Interop.Word

    Public Class Application
        Public Visible As Boolean
        Public ReadOnly Documents As New Documents

        Public Sub Quit()
            For Each doc As Document In Documents.Items.ToArray()
                doc.Close()
            Next
        End Sub
    End Class

    Public Class Documents
        Friend ReadOnly Items As New List(Of Document)

        ''' <summary>A new document starts with the text of its template file, when it can be read.</summary>
        Public Function Add(Optional ByVal Template As String = "") As Document
            Dim doc As New Document(Me)
            If Template <> "" AndAlso IO.File.Exists(Template) Then doc.Content.Text = IO.File.ReadAllText(Template)
            Items.Add(doc)
            Return doc
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
    End Class

    Public Class Document
        Private ReadOnly owner As Documents
        Public ReadOnly Content As New Range
        Public ReadOnly Tables As New List(Of Table)
        Public FullName As String = ""

        Friend Sub New(ByVal owner As Documents)
            Me.owner = owner
        End Sub

        Public Sub SaveAs(ByVal FileName As String)
            IO.File.WriteAllText(FileName, Content.Text)
            FullName = FileName
        End Sub

        Public Sub Close()
            owner.Items.Remove(Me)
        End Sub
    End Class

    Public Class Range
        Private ReadOnly buffer As New Text.StringBuilder

        Public Property Text As String
            Get
                Return buffer.ToString()
            End Get
            Set(ByVal value As String)
                buffer.Clear().Append(value)
            End Set
        End Property

        Public Sub InsertAfter(ByVal Text As String)
            buffer.Append(Text)
        End Sub
    End Class

    Public Class Table
    End Class

End Namespace
