Imports System.Data.OleDb
Imports System.Convert
Imports System.Type
Imports RALVORIA
Imports RALVORIA.General
Imports RALVORIA.Applications

Partial Public Class Configuratie
    Inherits System.Windows.Forms.Form

#Region "Configuratie Security"

    Private Sub Configuratie_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim IERR As Integer

        ' Me.Close inside CloseProgram raises this event again; the flag skips a second prompt.
        If gbNietReageren = False Then
            CloseProgram(IERR)
            ' IERR stays 1 only when the user answers No.
            If IERR = 1 Then
                e.Cancel = True
            End If
        End If

    End Sub


    Sub CloseProgram(ByRef IERR As Integer)
        ' Place In a Macro
        ' Close the program
        IERR = 1
        If MessageBox.Show(TEKST(82), gsSoftwareNaam, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            ' voorkom dat deze 'error' weer eens optreedt
            On Error Resume Next
            ReadIni("")
            IERR = 0
            gbNietReageren = True
            Me.Close()
            gbNietReageren = False
        End If
        ' Reached after either answer; a startup window ends the application only on Yes.
        If IERR = 0 AndAlso gbConfigFromStart Then
            End
        End If
    End Sub

#End Region 'Configuratie Security

End Class
