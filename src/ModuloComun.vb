''' <summary>
''' Names for the values shared by the parameter panels: application type, digital output and
''' input functions and the fieldbus board (see the constants in Declaraciones).
''' </summary>
Public Module ModuloComun

    Public Enum enApp
        CHECKWEIGHER = APP_CHECKWEIGHER
        DOSI = APP_DOSAGE
    End Enum

    Public Enum FunSD
        NoFunction = DIGITAL_OUT_TYPE_OFF
        DosageOutput = DIGITAL_OUT_TYPE_APP
        CheckWeigher = DIGITAL_OUT_TYPE_APP
    End Enum

    Public Enum ENT_FUN
        NoFunction = DIGITAL_INP_TYPE_OFF
        DosageInput = DIGITAL_INP_TYPE_APP
        CheckWeigher = DIGITAL_INP_TYPE_APP
    End Enum

    Public Enum EnumbusDeCampo
        PROFINET = CFB_PROFINET
    End Enum

End Module
