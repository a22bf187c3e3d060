Imports System.IO

''' <summary>
''' The client register (K.I.S.) of KisForm: its Access database, table and columns, read from
''' KisCfg.ini ([KIS] Database, Tabel, VeldenTonen, VeldenNamen, VeldenBreedte) in the config
''' folder, else the central one.
''' </summary>
Module KisModule

    ' -1: no register available, its buttons are disabled.
    Public KISMODE As Integer = -1
    Public gsKISDatabase As String = ""
    Public gsKISTabelnaam As String = "Relaties"
    Public gsKISVeldenTonen As String = ""
    Public gsKISVeldenNamen As String = ""
    Public gsKISVeldenBreedte As String = ""
    ' EXITSAVE or EXITNOSAVE, as KisForm closed.
    Public gsKisResult As String = ""
    ' The client last chosen, "KN|" or "LN|" followed by the value KisForm selects on.
    Public LASTKLANTNUMMER As String = ""
    ' Appended to the SELECT of the register, e.g. "ORDER BY Bedrijf".
    Public gsQuery As String = ""

    ''' <summary>
    ''' Controleer op validiteit leverancierscontract: the register is used only when its
    ''' database is there.
    ''' </summary>
    Public Sub CheckKis()
        Dim oIniFile As New RALVORIA.General.iniFile(CheckCfgMap("KisCfg.ini"))

        gsKISDatabase = oIniFile.GetString("KIS", "Database", gsDirConfigCentraal & "KISDATA.MDB")
        gsKISTabelnaam = oIniFile.GetString("KIS", "Tabel", "Relaties")
        gsKISVeldenTonen = oIniFile.GetString("KIS", "VeldenTonen", "")
        gsKISVeldenNamen = oIniFile.GetString("KIS", "VeldenNamen", "ID_Relatie|Klantnummer|Crediteurnummer|Bedrijf|Correspondentie_adres|Postcode|Plaats|Telefoon_Bedrijf|Fax_Bedrijf|Land|Rechtspersoon|Initialen|Voorvoegsel|Achternaam|Geslacht|Afdeling")
        ' Percentages of the columns that KisForm shows by default (1, 3, 4, 6 and 13).
        gsKISVeldenBreedte = oIniFile.GetString("KIS", "VeldenBreedte", "0|15|0|30|25|0|15|0|0|0|0|0|0|15")

        If File.Exists(gsKISDatabase) Then
            KISMODE = 1
        Else
            KISMODE = -1
        End If
        ToDump("CheckKis " & gsKISDatabase & " KISMODE=" & KISMODE.ToString)
    End Sub

End Module
