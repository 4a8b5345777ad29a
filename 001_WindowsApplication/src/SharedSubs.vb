''' <summary>
''' Helpers shared by the Cycle partials (Cycle.ChecksAndProperties.vb imports this module).
''' </summary>
Module SharedSubs

    ''' <summary>Index of the working point named s in W, -1 if absent: the same search as LibreriaGrafico.ex_id.</summary>
    Function findX(ByRef W As List(Of WorkingPoint), ByVal s As String) As Integer
        Return ex_id(W, s)
    End Function

End Module

''' <summary>
''' Values of Cycle.FGBOHConfig (layout of the flash gas by-pass overheating), as CalcEnthalpyH1_Seasonal sets them
''' from FGBOHConfigSeas: 1 heats the flash gas on the high pressure line (3'), 2 on the intermediate
''' pressure line (4'), 3 on the liquid line (5'').
''' </summary>
Public Enum CondConfig
    FGBOH_STANDARD = 0
    FGBOH_TWOCONDENSATIONTEMP = 1
    FGBOH_INTEGRATED_HYBRID_NORMAL = 2
    FGBOH_INTEGRATED_HYBRID_INVERTED = 3
End Enum
