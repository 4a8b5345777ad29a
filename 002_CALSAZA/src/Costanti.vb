''' <summary>
''' Named indices and ids the code uses by name: indices into frmMainScreen.gbUM (the order of
''' tblUM in frdata.fdb), keys of tblModelDef and caption ids (lnID) of the language database.
''' </summary>
Public Enum id_pu
    U_Temperature = 5
    U_Temperatura_K = 6
    U_Pressure = 7
    U_Frequency = 16
End Enum

Public Enum ump
    frequenza = 16
End Enum

Public Module CiclName
    ''' <summary>Mode of the air-condensing-unit cycle: condensing mode (Tc/Te), as box_Mode 0.</summary>
    Public Const cCycleName As Integer = 0
End Module

''' <summary>Keys of tblModelDef compared with ListWelrevioCompressors.ModelDef.</summary>
Public Enum WelrevioModels
    A209NKX_N = 158
    J5HC = 171
    J6HC = 172
End Enum

''' <summary>Caption ids of the language database (gbDizionario).</summary>
Public Module WelrevioDictionary
    Public Const MSG_NON_DISP As Integer = 281
    Public Const CBI_COPYTOCLIPBOARD As Integer = 2115
    Public Const APP_WARNING_NOISEDISCLAIM As Integer = 2138
    Public Enum ELW
        TS_COMPRESSOR = 1
        TS_REFRIGERANT = 44
        TS_DISCLAIMER = 721
        MSG_MOTORE = 1084
        TS_ALBERO_MOTORE = 1085
        MSG_ALBERO_COMP = 1086
        AS_GIUNTO = 1087
        AS_COPRIGIUNTO = 1088
        MSG_DISTANTE = 2134
        TS_DISTANCE = 2135
        TS_POTENZA_SONORAMBIENTE = 2136
        TS_FT_NO_HIGH_HUMIDITY = 2137
    End Enum
End Module

Namespace WF
    Public Class GovPriceLook
        ''' <summary>Index of the Ecodesign conformity document in TechnicalData (caption 30000 + index).</summary>
        Public Enum Index
            DEP = 64
            FAN = 92
        End Enum
    End Class
End Namespace
