''' <summary>
''' Command codes and registers that FrmPrincipal sends to the indicator.
''' </summary>
Public Module ModuloFormPrincipal

    ''' <summary>Commands written to holding register 1000.</summary>
    Public Enum Ordre
        LeerNomStationName = MB_CMD_RD_NAME_FB
        ErasePNStationName = MB_CMD_WR_NAME_FB
    End Enum

    ''' <summary>Input register with the protection bits.</summary>
    Public Const RegWorkMode As Integer = MB_IREG_MODE_REG

End Module
