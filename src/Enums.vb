Public Enum enumDialogStatus
    eNext
    ePrevious
    eBreak
End Enum

Public Enum enumPalGruppData
    eSystemdata
    ePaldata
    ePalar
    eLaster
    eLastkombination
End Enum

Public Enum enumReportType
    eRapport
    eDeformationer
    ePalcentrum
    ePalkrafter_1
    ePalkrafter_2
    eLastkombinationer
End Enum

Public Enum PalTyper
    Rektangular
    Cirkular
    Generell
End Enum

''' <summary>
''' The names of the values in the input store and its file. Tables keep their row in i, and a
''' count per table stands at (0, 0).
''' </summary>
Public Enum enumInPar
    ePale_param_plan
    ePale_platta_xvanster
    ePale_platta_xhoger
    ePale_platta_yuppe
    ePale_platta_ynere
    ePale_Avstand_kant
    ePale_Avstand_pale

    ePale_paldata_antal
    ePale_paldata_typ
    ePale_paldata_grtyp
    ePale_paldata_insp
    ePale_paldata_em
    ePale_paldata_gm
    ePale_paldata_bx
    ePale_paldata_by
    ePale_paldata_area
    ePale_paldata_ix
    ePale_paldata_kv
    ePale_paldata_lengd
    ePale_paldata_lfri
    ePale_paldata_kd
    ePale_paldata_nh

    ePale_palar_antal
    ePale_palar_typ
    ePale_palar_alpha
    ePale_palar_x
    ePale_palar_y
    ePale_palar_z
    ePale_palar_lutning
    ePale_palar_lengd

    ePale_last_antal
    ePale_last_nedx
    ePale_last_nedy
    ePale_last_nedz
    ePale_last_medx
    ePale_last_medy
    ePale_last_medz

    ePale_lastkomb_antal
    ''' <summary>The factor of combination i on load j (0-based).</summary>
    ePale_lastkomb_fakt
End Enum
