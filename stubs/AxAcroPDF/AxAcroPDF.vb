' Stand-in for the Adobe PDF viewer ActiveX control (AxAcroPDFLib.AxAcroPDF), which can't run here.
' A plain WinForms control that names the PDF file it is given; only the members the program calls.
Imports System.ComponentModel

Namespace Global.AxAcroPDFLib

    Public Class AxAcroPDF
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly lblFile As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
        Private msSrc As String = ""

        Public Sub New()
            Controls.Add(lblFile)
        End Sub

        Public Property OcxState As AxHost.State

        ''' <summary>The file shown; "" or a missing file shows nothing.</summary>
        Public Property src As String
            Get
                Return msSrc
            End Get
            Set(value As String)
                LoadFile(value)
            End Set
        End Property

        Public Property LayoutMode As String = ""

        Public Function LoadFile(fileName As String) As Boolean
            Dim lbFound As Boolean = Not String.IsNullOrEmpty(fileName) AndAlso IO.File.Exists(fileName)
            msSrc = If(lbFound, fileName, "")
            lblFile.Text = If(lbFound, IO.Path.GetFileName(fileName), "")
            Return lbFound
        End Function

        Public Sub setLayoutMode(layoutMode As String)
            Me.LayoutMode = layoutMode
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
