''' <summary>
''' Numbers of the program texts that belong to this library (start-up splash titles).
''' </summary>
Public Class RALVORIA_Asbestos_Texts
    Public Enum Parameters
        T_3865 = 3865
        T_3866 = 3866
        T_3867 = 3867
        T_3868 = 3868
    End Enum
End Class

''' <summary>The kinds of location text a report heading is made of.</summary>
Public Enum ReportType
    AddressWithCity
    City
    ObjectWithCity
    Street
    HouseNumber
End Enum
