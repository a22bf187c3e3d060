''' <summary>
''' Texts of the lab order form and the columns of its sample grid.
''' </summary>
Friend Module Labels

    Public Const lblGeenSelectieGemaakt As String = "Geen selectie gemaakt"
    Public Const lblSelectieGemaaktIn As String = "Selectie gemaakt in "
    Public Const lblLeeg As String = ""
    Public Const lblDitPakketBevat As String = "Dit pakket bevat: "

    ''' <summary>
    ''' Column positions in the sample grid: sample code, room, source, type, package, remark.
    ''' </summary>
    Public Enum UserSettingEnums
        tblMELDING_MONSTERCODE = 0
        tblMELDING_OVEREENKOMST = 1
        tblMONSTER_KvPAKKETCODE = 4
        tblMELDING_KvEMKMELD = 5
    End Enum

End Module
