' Stand-in for the TX Text Control ActiveX toolbar, rulers and status bar (AxTx4oleLib) and the
' enumeration of Tx4oleLib that the program uses: plain WinForms controls with the members called.
Imports System.ComponentModel

Namespace Global.AxTx4oleLib

    ''' <summary>What the TX controls share: the designer's OcxState and initialisation, and hWnd.</summary>
    Public MustInherit Class AxTXControl
        Inherits Control
        Implements ISupportInitialize

        Public Property OcxState As AxHost.State

        Public ReadOnly Property hWnd As Integer
            Get
                Return Handle.ToInt32()
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class AxTXButtonBar
        Inherits AxTXControl
    End Class

    Public Class AxTXRuler
        Inherits AxTXControl
    End Class

    Public Class AxTXStatusBar
        Inherits AxTXControl
    End Class

End Namespace

Namespace Global.Tx4oleLib

    Public Enum TableCellAttributeConstants
        txTableCellHorizontalExt = 1
        txTableCellLeftBorderWidth
        txTableCellTopBorderWidth
        txTableCellRightBorderWidth
        txTableCellBottomBorderWidth
        txTableCellLeftTextGap
        txTableCellTopTextGap
        txTableCellRightTextGap
        txTableCellBottomTextGap
    End Enum

End Namespace
