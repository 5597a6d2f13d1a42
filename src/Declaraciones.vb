Imports System.IO.Ports

Public Module Declaraciones

    '-----------------------------  DEFINICION DE TIPOS DE VARIABLES -------------------------------
    '---------------------------------------------------------------------------------------------------------
    Public Enum TIPO_EQUIPO 'Definia variable tipo equipo
        ''' <summary>
        ''' DESCONOCIDO is 0, the value any unassigned variable of this type holds.
        ''' </summary>
        DESCONOCIDO = 0
        SWIFT_KINETIS = 1
        SWIFT_GD = 2
    End Enum
    ''' <summary>
    ''' The values are explicit, so reordering or adding members does not renumber the existing
    ''' ones.
    ''' </summary>
    Public Enum DAC_MODE
        MODE_4_20mA = 0
        MODE_0_20mA = 1
        MODE_0_5V = 2
        MODE_0_10V = 3
        MODE_0_24mA = 4
    End Enum
    '-----------------------------  DECLARACION DE VARIABLES PUBLICAS Y CONSTANTES -----------------
    '
    Public ControlConError As Object
    Public PanelConError As Object
    Public ControlConError_Nombre As String


    Public PanelConError_Nombre As String

    Public DirectoriPrograma As String
    Public BusDeCampo As UInt16
    ''' <summary>
    ''' The trailing space in this name and in NombrePrograma lets following text be appended
    ''' without adding a separator.
    ''' </summary>
    Public Const NombreEquipo As String = "SWIFT "
    Public Const NombrePrograma As String = "SWIFT PC "
    Public VersionFicheroCargado As String

    '  MANUAL DEL USUARIO
    Public Const NOMBRE_MANUAL_PROG_CONFIG_es As String = "SWIFT PC Manual Config-es.pdf"  'NOMBRE DEL MANUAL DE USUARIO EN ESPAÑOL
    Public Const NOMBRE_MANUAL_PROG_BOOTLOADER_es As String = "SWIFT PC Manual Bootloader-es.pdf" 'NOMBRE DEL MANUAL DE USUARIO EN ESPAÑOL PARA LA INSTRUCCION BOOLOADER
    Public Const NOMBRE_MANUAL_PROG_CONFIG_en As String = "SWIFT PC Manual Config-en.pdf"  'NOMBRE DEL MANUAL DE USUARIO EN INGLES
    Public Const NOMBRE_MANUAL_PROG_BOOTLOADER_en As String = "SWIFT PC Manual Bootloader-en.pdf" 'NOMBRE DEL MANUAL DE USUARIO EN INGLES PARA LA INSTRUCCION BOOLOADER
    ''' <summary>
    ''' Begins and ends with a backslash, so it goes between a folder path that has no trailing
    ''' backslash and a manual file name. A folder path already ending in a backslash would double
    ''' it.
    ''' </summary>
    Public Const DIRECTORIO_MANUAL As String = "\Manual\"

    '  DEFINICION FICHERO DE CONFIGURACION
    Public Const MARCA_FICHERO_CONF As String = "SW"
    Public Const NUM_VERSION_FICHERO_CONF As String = "00004"
    ''' <summary>
    ''' Must equal MARCA_FICHERO_CONF &amp; NUM_VERSION_FICHERO_CONF, that is "SW" &amp; "00004".
    ''' The three are independent literals, so a version bump means editing both this one and
    ''' NUM_VERSION_FICHERO_CONF. The number is kept as a String so its leading zeros and
    ''' five-character width survive.
    ''' </summary>
    Public Const VERSION_FICHERO_CONF As String = "SW00004"

    Public VersionParametros As UInt16
    Public VersionHardware As UInt16
    Public Const VERSION_PARAMETROS_ULTIMA As Integer = 264

    Public bCuarta_DOUT_Presente As Boolean

    Public Const MODBUS_ADR_ONLINE As Integer = 114
    Public Const MODBUS_ADR_REMOTE As Integer = 113

    Public iPesox10Actual As Integer

    '  VARIABLES PARA GENERAR FICHERO PDF 
    '-------------------------------------------------------------------------
    Public bVisualizacionOnlineON As Boolean


    '  POSICION Y ESPACIADO DE CAMPOS
    '-------------------------------------------------------------------------
    Public Const OffsetVerticalTitols As Long = 55                      '  DEFINE DISTANCIA DE COMIENZO DE CADA GRUPO DE COMANDOS
    Public Const OffsetVerticalCamps As Long = 70                       '  DEFINE DISTANCIA DE COMIENZO DE CADA COMANDO
    Public Const SeparacioVertical As Long = 40                         '  DEFINE LA SEPARACION EN VERTICAL ENTRE GRUPOS DE COMANDOS
    Public Const DistanciaYEntreCampos As Long = 16
    Public Const PosicionX As Single = 18
    Public Const IndentacionCampos As Single = 9

    Public Const DistanciaXEntreCampos As Long = 35                     '  DEFINE LA SEPARACION EN HORIZONTAL EntRE CAMPOS


    Public bNuevaLecturaOnline As Boolean

    Public DP_x10 As Integer




    '-----------------------------------------------------------------

    ' REGISTERS !!!!
    Public Const MB_IREG_NET_WEIGHT As Integer = 9
    Public Const MB_IREG_MODE_REG As Integer = 999


    Public Const MB_IREG_PARAM_VER As Integer = 1000
    Public Const MB_IREG_HARD_VER As Integer = 1001


    Public Const MB_IREG_CALSwitch_SW As Integer = 36
    Public Const MB_IREG_SW_VER As Integer = 29
    Public Const MB_IREG_SNR As Integer = 33
    Public Const MB_IREG_CAL_COUNTER As Integer = 35

    Public Const MB_HREG_RAM_BUF As Integer = 8999
    Public Const MB_HREG_STATUS As Integer = 1003

    ' INTELIGENT CONTROL BOARD TYPES
    Public Const CFB_NOTHING As Integer = 0
    Public Const CFB_PROFIBUS As Integer = 1
    Public Const CFB_PROFINET As Integer = 2

    ' EMULATE KEYBOARD KEYS
    Public Const KEY_EXIT As Integer = 1
    Public Const KEY_ZERO As Integer = 2
    Public Const KEY_TARE As Integer = 3
    Public Const KEY_PRINT As Integer = 4
    Public Const KEY_F As Integer = 5
    Public Const KEY_EXIT_ZERO As Integer = 6
    Public Const KEY_EXIT_PRINT As Integer = 7


    ' FUNCTIONS

    Public Const MB_CMD_RD_NAME_FB As Integer = 101 ' Read Profinet name
    Public Const MB_CMD_WR_NAME_FB As Integer = 102 ' Write Profinet name
    Public Const MB_CMD_PRESS_KEY As Integer = 129 ' Fuerza una tecla en el teclado virtual

    ''' <summary>
    ''' The underscores are only digit separators: &amp;H20_00_00_00 = &amp;H20000000 = 536870912.
    ''' </summary>
    Public Const VALOR_NO_UPDATE_DAC As Integer = &H20_00_00_00  ' Con este valor el Linux no modifica el valor del DAC

    ' 214748364 = 1 mA aprox.
    Public Const DAC_DONT_UPDATE_CALIB As Int32 = 0


    Public Const VALOR_NO_UPDATE_SPAN As Integer = 0


    Public bMostrarPesox10 As Boolean = False

    '-----------------------------------------------------
    '   ENUMERADOS
    '-----------------------------------------------------
    Public Enum EstadoConexion
        ST_CON_DESCONECTADO = 0
        ST_CON_CONECTANDO = 1
        ST_CON_CONECTADO = 2
        ST_CON_ERROR = 3
    End Enum

    ''' <summary>
    ''' REPOS is 0, so an unassigned variable of this type starts in that phase.
    ''' </summary>
    Public Enum FasePulsacio
        REPOS = 0
        DELAY_INICIAL = 1
        FASE_LENTA = 2
        FASE_MITJA = 3
        FASE_RAPIDA = 4
    End Enum

    ''' <summary>
    ''' An upper bound of 7 gives eight elements, indices 0..7.
    ''' </summary>
    Public SegmentosOnline(7) As UInt16
    ''' <summary>
    ''' Starts equal to VALOR_NO_UPDATE_DAC (&amp;H20000000 = 536870912), so the initial state asks
    ''' for no DAC change. It is a separate literal, so change it together with that constant. Here
    ''' it is UInt32 while the constant is Integer; the value fits both.
    ''' </summary>
    Public uiValUpdateDAC As UInt32 = &H20_00_00_00
    ''' <summary>
    ''' Starts equal to VALOR_NO_UPDATE_SPAN (0) but is written as a literal, so keep the two in
    ''' step.
    ''' </summary>
    Public iValUpdateSPAN As Integer = 0 'VALOR_NO_UPDATE_SPAN
    Public uiCodiTeclaModbus As UInt16 = 0
    ''' <summary>
    ''' 101 flags, indices 0..100.
    ''' </summary>
    Public listaPuertos(100) As Boolean
    Public FlagLectura As String = ""



    '------    PARA USER MODECONEXIO  -------------
    Public RemoteAdrSelected As Integer
    Public RemoteSNRSelected As Int64
    Public UserPIN As String
    Public UserPinDesbloqueo As String
    Public bST_PIN_Entered As Boolean
    Public Const UNLOCK_FUNCTION = "UN"
    Public Const LOCK_FUNCTION = "LO"


    '-------------------------------------------------------------------------
    ' COMUNICACIONES 
    '-------------------------------------------------------------------------
    Public Const BAUDRATE_PC_CONTROL_MODE As Integer = 38400         ' DEFINE LA VELOCIDAD DE COMUNICACION PARA 
    ' LAS FUNCIONES NORMALES. 
    Public BufRx(MAX_BUF_RX) As Byte
    Public BufRxRAW(MAX_BUF_RX) As Byte
    Public BufResponseRAW(MAX_BUF_RX) As Byte
    Public ResponseBytes As Integer

    ''' <summary>
    ''' 13 is the carriage-return byte.
    ''' </summary>
    Public ByteFinalDeMensaje As Byte = 13

    Public bInterrupcionModoBootloader As Boolean = False
    Public bExigirPIN As Boolean = True

    Public bEquiposEnModoPCControl As Boolean = False
    Public bResetearEquiposAlSalir As Boolean = False

    Public bInsideReformatSD_VL As Boolean = False
    Public Const BAUDRATE_PC_UPDATE_MODE As Integer = 115200         ' DEFINE LA VELOCIDAD DE COMUNICACION PARA 
    ' EL PROCESO DE UPDATE (DESCARGA DEL FICHERO CONFIG)
    Public RxCounter As Integer
    Public NumBytesRx As Integer
    ''' <summary>
    ''' A VB array bound is the highest index, so each buffer sized with this constant holds 2001
    ''' bytes, indices 0..2000. Module constants can be used before their declaration, which is why
    ''' the buffers above compile.
    ''' </summary>
    Public Const MAX_BUF_RX As Integer = 2000


    '------    MODBUS COM --------
    Public Const COMM_OK As Integer = 0
    Public Const COMM_TIMEOUT As Integer = 1
    Public Const COMM_BADCHECKSUM As Integer = 2

    Public Const TIME_OUT_REMOTE_ACCES As Integer = 1000


    Public LastSNR As Int64
    Public LastPIN As String

    Public StrNumCom As String

    '------------------------------------------------------------------------
    ' CRITERIOS DE ESTADO 
    '-------------------------------------------------------------------------
    Public enStConnexio As EstadoConexion
    Public Const ST_COM_OK As String = "OK"
    Public Const ST_COM_TIMEOUT As String = "TIMEOUT"

    Public Const CALCOUNTER_ILEGIBLE As Integer = 1000000

    ''' <summary>
    ''' &amp;H81 and &amp;H80 are the same values as SWIFT_PROTECTED and SWIFT_UNPROTECTED below, so
    ''' a value tested against either pair gives the same result.
    ''' </summary>
    Public Const CALSW_CLOSED As Integer = &H81
    Public Const CALSW_OPEN As Integer = &H80

    Public Const CALSW_OPEN_ONLY_RAM As Integer = &H85
    Public Const SWIFT_PROTECTED_CALCOUNT_LIMIT As Integer = &H82
    Public Const SWIFT_PROTECTED As Integer = &H81
    Public Const SWIFT_UNPROTECTED As Integer = &H80


    Public Const CnCommACK As String = "ACK"   ' Modbus Command execution OK
    Public Const CnCommNACK As String = "NACK"   ' Modbus Command execution returned ERROR
    Public Const CnCommRESP As String = "RESP"   ' Another device command executed OK
    Public Const CnCommWAIT As String = "W"     ' Another device command executed OK

    Public Response As String
    Public CntReintentosCom As Integer
    '----------------------


    Public PseudoBinFormat As Boolean    ' Cuando se activa deja de actualizar el numerito 
    ' '1', '2', '3',..,'9' de la base de datos en la tabla 'logs'
    '---------------------------------------------------------------


    '--------------------------------------------------------------------
    ' VARIABLES PARA LA CONFIGURACION DE LA FICHA DE PROFINET
    Public Const PROFINET_STANDAR_NAME = "solvorix-prt-"
    '   Variables Para control puerto serie USB


    Public GlobalSerialPort As SerialPort


    '------------------------------------------------------------------------
    '   ALGORISMIQUES AMB EL CRC
    '------------------------------------------------------------------------
    Public EndOfFrameKinetisBootMode As Boolean

    '----------------------------------------
    ' NUMBER OF DOSING RELAYS AND INPUT 
    '-------------------------------------------------------------------------
    Public Const DOSING_MAX_RELAY As Integer = 8
    Public Const DOSING_MAX_INPUT As Integer = 5
    '-------------------------------------------------------
    ' NUMBER OF CHECKWEIGHER RELAY AND INPUTS  
    '-------------------------------------------------------------------------
    Public Const CHECKWEIGHER_NUM_RELAY As Integer = 3
    Public Const CHECKWEIGHER_NUM_INPUT As Integer = 1

    Public Const DIGITAL_OUT_TYPE_OFF As Integer = 0
    Public Const DIGITAL_OUT_TYPE_APP As Integer = 15

    Public Const DIGITAL_INP_TYPE_OFF As Integer = 0
    Public Const DIGITAL_INP_TYPE_APP As Integer = 7

    '-------------------------------------------------------------------------
    ' ANALOG OUTPUTS TYPES  
    '-------------------------------------------------------------------------
    Public Const ANALOG_OUT_TYPE_GROSS As Integer = 0
    Public Const ANALOG_OUT_TYPE_NET As Integer = 1
    Public Const ANALOG_OUT_TYPE_APP As Integer = 2


    '   COMANDOS REMOTOS
    '-------------------------------------------------------------------------
    Public Const REM_CMD_D As Integer = &H44
    Public Const REM_CMD_X As Integer = &H58

    '------------------------------------------------------------------------------
    '   APPLICATION TYPE
    '------------------------------------------------------------------------------
    Public Const APP_NONE As Integer = 0
    Public Const APP_CHECKWEIGHER As Integer = 1
    Public Const APP_DOSAGE As Integer = 2


    '------------------------------------------------------------------------------
    '   HARDWARE / SOFTWARE CONFIGURATION
    '------------------------------------------------------------------------------
    Public Const HW_DEF_I2C_LCD As Integer = 1
    Public Const HW_DEF_GIGADEVICE As Integer = 2
    Public HW_Connected_Info As Integer
    Public SW_Functions_Info As Integer

    '------------------------------------------------------------------------------
    '   VARIABLES  MODBUS  ONLINE   ( SCADA - SCRIPT PYTHON )
    '------------------------------------------------------------------------------
    Public Const RET_ONLINE_DESCONECTAR As String = "desconetar"
    Public Const RET_ONLINE_VOLVER_A_REMOTO As String = "volver"

    '------------------------------------------------------------------------------
    '------------------------------------------------------------------------------
    Public m_RegArray() As UInt16
    ''' <summary>
    ''' Pairs by index with MaxADCValueDefault; both hold four entries, indices 0..3.
    ''' </summary>
    Public MinADCValueDefault() As Integer = New Integer() {1099, 0, 0, 0}
    Public MaxADCValueDefault() As Integer = New Integer() {5461, 5461, 5958, 5958}
    ''' <summary>
    ''' An upper bound of 4 gives five elements, indices 0..4.
    ''' </summary>
    Public MinADCValue(4) As Integer
    Public MaxADCValue(4) As Integer

End Module
