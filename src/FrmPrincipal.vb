' Holds the state of the application's main window, a Windows Forms Form: colours that mark
' controls as changed, unchanged, greyed or unreadable, timing constants, flags for file loading
' and device protection, counters and buffers for Modbus requests, and the controls declared by
' the designer. Apart from the constants, every field is an instance field, so its value lasts as
' long as the form instance and changes only by assignment. Controls are grouped by name prefix
' (DEF_, OPT_, APPLICHECK_, SD4_, APPLIFILL_), and each setting control sits next to one or more
' Label fields.
Imports System.Threading
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.IO.Ports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form

    Private et As Double
    Private colorCambios As Color = Color.Yellow
    ''' <summary>
    ''' SystemColors.Window is the user's current window background colour, not a fixed white, so
    ''' this value matches ordinary controls under any Windows theme, while colorCambios stays
    ''' yellow under every theme.
    ''' </summary>
    Private colorNoCambios As Color = SystemColors.Window
    Private colorError As Color = Color.LightGray    'Para poner el Control en gris al poner las condiciones para Calibrar.
    Private colorErrorLectura As Color = Color.Red 'Para poner el TextBox en color ROJO si el valor no se ha podido leer del equipo.
    Private Const retrasoTimer As Integer = 1000 'ms de espera LUZ ROJA
    ''' <summary>
    ''' Same kind of interval constant as retrasoTimer but one fifth of its value (200 against
    ''' 1000).
    ''' </summary>
    Private Const IntervaloTimerEquipo As Integer = 200
    Private Const TimerDisplayOnline As Integer = 50 'TICKS_BITS
    ''' <summary>
    ''' Fixed at compile time as an Integer Const, unlike the SDx address below, which is a mutable
    ''' field.
    ''' </summary>
    Private Const direccionModBus_DEF_DP As Integer = 1202
    ''' <summary>
    ''' Declared As Object, so it accepts a value of any type with no compile-time type check, and
    ''' it is Nothing until assigned.
    ''' </summary>
    Private direccionModBus_SDx_TYPE As Object
    Private Cargando As Boolean
    Private archivo As GestionArchivos
    Private nStatus As SMRN.SMRNControl.MB_STATUS
    Private Led1 As Boolean
    Private Led2 As Boolean
    Private Led3 As Boolean
    Private Led4 As Boolean
    Private ValorDPactual As String 'Valor actual que contiene un control desplegable, sin necesidad de desplegarlo.
    Private ValorDPfichero As String  'Valor original que se ha abierto con un fichero.
    Private CancelaCambiosDP As Boolean
    Private CambioFillErrMargin As Boolean = False   'Si se cambia el radiobutton de margin, este cambia el valor por defecto desde SWIFT. asi que no podemos ejecutar el evento SelectedChanghed
    Private bCambioUNLOAD As Boolean
    Private PermitirCambiosSPANDEADLOAD As Boolean
    Private NumeroSerie As String
    Private VersionSWIFT As String
    ''' <summary>
    ''' Starts at 0. VB checks integer overflow by default, so incrementing past Integer.MaxValue
    ''' raises OverflowException instead of wrapping round.
    ''' </summary>
    Private ContadorCalibraciones As Integer
    Private UltimoNumSerieValido As String
    Private ResultadoComparacion As Boolean
    ''' <summary>
    ''' Dictionary.Add throws on a key that is already present and the indexer throws on a missing
    ''' key, while assigning through the indexer overwrites an existing entry.
    ''' </summary>
    Private ListaValoresTextBox As New Dictionary(Of String, String)
    Private LastControlTB As TextBox
    Private bEscrituraEnEquipo As Boolean
    Private bEquipoProtegidoCALS_SW As Boolean    'protegido por la cal_switch = 1
    Private bProtegidoPorCalswitchMecanico As Boolean  'pondra la cal_switch =1.
    Private bIndicarTextoResetDisplay As Boolean
    Private iUpdateDAC_Output As Integer
    ''' <summary>
    ''' A Long, so this page counter is 64-bit and starts at 0.
    ''' </summary>
    Private PageNumber As Long
    Private AllOK As Boolean
    Private NombreFicheroActual As String
    ''' <summary>
    ''' The relay and input combos of the dosage and checkweigher applications, filled in Load.
    ''' </summary>
    Private DosiReles(DOSING_MAX_RELAY) As ComboBox
    ''' <summary>
    ''' The upper bound is DOSING_MAX_INPUT, so this array, like DosiReles, has one more element
    ''' than that constant, with indices 0 to DOSING_MAX_INPUT.
    ''' </summary>
    Private DosiInputs(DOSING_MAX_INPUT) As ComboBox
    ''' <summary>
    ''' An upper bound of CHECKWEIGHER_NUM_RELAY - 1 gives exactly CHECKWEIGHER_NUM_RELAY elements,
    ''' unlike the dosing arrays; with a count of 4 the indices run from 0 to 3. The inputs array
    ''' below follows the same rule.
    ''' </summary>
    Private ChecwheigherReles(CHECKWEIGHER_NUM_RELAY - 1) As ComboBox
    Private ChecwheigherInputs(CHECKWEIGHER_NUM_INPUT - 1) As ComboBox
#Region "Variables modbus"

    ''' <summary>
    ''' INDEX_APP_FILL and INDEX_FILL_TYPE_DESCARGA both equal 2 but are separate constants, so
    ''' changing one leaves the other and its uses untouched.
    ''' </summary>
    Private Const INDEX_APP_FILL As Integer = 2
    Private Const INDEX_FILL_TYPE_DESCARGA As Integer = 2
    ''' <summary>
    ''' Both raw buffer lengths are UInt16 constants of 300. Being Consts, they can size arrays and
    ''' are substituted wherever they are used.
    ''' </summary>
    Private Const kRawRequestBufferLength As UInt16 = 300
    Private Const kRawResponseBufferLength As UInt16 = 300
    ''' <summary>
    ''' Shared text for the not-open condition; editing it changes every use of this constant.
    ''' </summary>
    Private Const kNotOpenErrorMessaage As String = "Comm port not open"

    Private m_DataFormat As FORMATD
    Private m_ErrorMessages As UInteger
    ''' <summary>
    ''' Declared with empty parentheses, so this array, like the two raw byte buffers, is Nothing
    ''' until an array is created or assigned, and indexing it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private m_FloatArray() As Single
    Private m_LastAccessButton As LAST_BUTTON
    Private m_NumRegs As UShort
    Private m_RawRequestBuffer() As Byte
    Private m_RawResponseBuffer() As Byte
    Private m_RegAccess As ACCESS
    Private m_StartReg As UShort
    ''' <summary>
    ''' This counter and m_ErrorMessages are UInteger and start at 0; with default overflow
    ''' checking, incrementing past UInteger.MaxValue throws rather than wrapping.
    ''' </summary>
    Private m_TotalMessages As UInteger
    ''' <summary>
    ''' The only Public field here, so code outside the form can read or change the slave address;
    ''' as a UShort it is limited to 0 through 65535.
    ''' </summary>
    Public m_SlaveAddress As UShort
    Private m_UserRequestDataLength As UShort
    Private m_UserRequestFunctionCode As Byte
    Private m_UserRequestSlaveAddress As UShort
#End Region

    ''' <summary>
    ''' A List permits duplicates and Contains scans it linearly, so the list itself does nothing to
    ''' stop the same node name from being added twice.
    ''' </summary>
    Private NodosImpresos As New List(Of String)    'Para saber que ya he impreso las varible de ese nodo.
    ''' <summary>
    ''' Single constants: 3.5 is exact in binary floating point, but -5.2 is stored as the nearest
    ''' Single, which widened to Double reads about -5.19999981.
    ''' </summary>
    Private Const Caja_X2 As Single = -5.2 'OJO NUMERO NEGATIVO
    Private Const EspacioTituloCourier As Single = 3.5
#Region "Form Designer Code"

    ''' <summary>
    ''' Designer container; disposing a Container also disposes every component added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses. Assigning
    ''' a new object to such a field moves those handlers to the new object, and assigning Nothing
    ''' detaches them.
    ''' </summary>
    Friend WithEvents Panel1 As Panel
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents arbol As TreeView
    Friend WithEvents Panel2 As Panel
    Friend WithEvents PanelLeds As Panel
    Friend WithEvents Ledtxt4 As PictureBox
    Friend WithEvents Ledtxt3 As PictureBox
    Friend WithEvents Ledtxt2 As PictureBox
    Friend WithEvents Ledtxt1 As PictureBox
    Friend WithEvents LedPT As PictureBox
    Friend WithEvents LedNET As PictureBox
    Friend WithEvents LedZero As PictureBox
    Friend WithEvents LedEstable As PictureBox
    Friend WithEvents PanelDisplay As Panel
    ''' <summary>
    ''' Six Display7Seg fields, declared in order from 6 down to 1.
    ''' </summary>
    Friend WithEvents Display7Seg6 As Display7Seg
    Friend WithEvents Display7Seg5 As Display7Seg
    Friend WithEvents Display7Seg4 As Display7Seg
    Friend WithEvents Display7Seg3 As Display7Seg
    Friend WithEvents Display7Seg2 As Display7Seg
    Friend WithEvents Display7Seg1 As Display7Seg
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents SerieToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuPuertos As ToolStripMenuItem
    Friend WithEvents OpcionesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IdiomaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EspañolToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InglésToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CatalánToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AyudaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VerAyudaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AcercaDeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents grpDatos As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents PanelDEF As Panel
    Friend WithEvents PanelOPT As Panel
    ''' <summary>
    ''' The OPT_ and DEF_ setting controls are ComboBoxes, except OPT_TICKETID and OPT_MIN, which
    ''' are TextBoxes. The setting names are carried by these controls, while the surrounding labels
    ''' have only numbered names.
    ''' </summary>
    Friend WithEvents OPT_TICKETID As TextBox
    Friend WithEvents OPT_MIN As TextBox
    Friend WithEvents OPT_FILT As ComboBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents OPT_LANG As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents OPT_TICKET As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents OPT_BLQTAR As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents OPT_BAND As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents DEF_ZT As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents DEF_UN As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents DEF_AZ As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents DEF_ZR As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label92 As Label
    Friend WithEvents Label93 As Label
    Friend WithEvents Label94 As Label
    Friend WithEvents Label95 As Label
    Friend WithEvents Label96 As Label
    Friend WithEvents Label97 As Label
    Friend WithEvents Label98 As Label
    Friend WithEvents Label99 As Label
    Friend WithEvents Label102 As Label
    Friend WithEvents Label103 As Label
    Friend WithEvents Label104 As Label
    Friend WithEvents Label105 As Label
    Friend WithEvents Label106 As Label
    Friend WithEvents Label107 As Label
    Friend WithEvents Label108 As Label
    Friend WithEvents Label109 As Label
    Friend WithEvents Label128 As Label
    Friend WithEvents Label130 As Label
    Friend WithEvents Label131 As Label
    Friend WithEvents Label132 As Label
    Friend WithEvents Label133 As Label
    Friend WithEvents Label134 As Label
    Friend WithEvents Label135 As Label
    Friend WithEvents Label136 As Label
    Friend WithEvents Label137 As Label
    Friend WithEvents Label126 As Label
    Friend WithEvents Label129 As Label
    Friend WithEvents Label112 As Label
    Friend WithEvents Label119 As Label
    Friend WithEvents Label120 As Label
    Friend WithEvents Label121 As Label
    Friend WithEvents Label122 As Label
    Friend WithEvents Label123 As Label
    Friend WithEvents Label124 As Label
    Friend WithEvents Label113 As Label
    Friend WithEvents Label114 As Label
    Friend WithEvents Label115 As Label
    Friend WithEvents Label116 As Label
    Friend WithEvents Label117 As Label
    Friend WithEvents Label118 As Label
    Friend WithEvents Label161 As Label
    Friend WithEvents Label163 As Label
    Friend WithEvents Label164 As Label
    Friend WithEvents Label160 As Label
    Friend WithEvents Label162 As Label
    Friend WithEvents Label165 As Label
    Friend WithEvents Label166 As Label
    Friend WithEvents Label167 As Label
    Friend WithEvents Label110 As Label
    Friend WithEvents Label111 As Label
    Friend WithEvents Label147 As Label
    Friend WithEvents Label148 As Label
    Friend WithEvents Label149 As Label
    Friend WithEvents Label150 As Label
    Friend WithEvents Label151 As Label
    Friend WithEvents Label152 As Label
    Friend WithEvents Label153 As Label
    Friend WithEvents Label154 As Label
    Friend WithEvents Label155 As Label
    Friend WithEvents Label138 As Label
    Friend WithEvents Label139 As Label
    Friend WithEvents Label140 As Label
    Friend WithEvents Label141 As Label
    Friend WithEvents Label142 As Label
    Friend WithEvents Label143 As Label
    Friend WithEvents Label144 As Label
    Friend WithEvents Label145 As Label
    Friend WithEvents Label146 As Label
    Friend WithEvents Label125 As Label
    Friend WithEvents Label127 As Label
    Friend WithEvents Label156 As Label
    Friend WithEvents PanelED As Panel
    Friend WithEvents Label159 As Label
    Friend WithEvents Label158 As Label
    Friend WithEvents Label157 As Label
    Friend WithEvents lOptUpload As Label
    Friend WithEvents cmbOptUpload As ComboBox
    Friend WithEvents txtObservacionesFichero As TextBox
    Friend WithEvents Label168 As Label
    Friend WithEvents LabelL1 As Label
    Friend WithEvents Label216 As Label
    ''' <summary>
    ''' The APPLICHECK_ controls mix TextBoxes (L2, RELDELAY, RELHOLD), which take typed values,
    ''' with ComboBoxes (REJECTOUT, REJECTINP, SYNCOUT, BUSYOUT), which offer a choice from their
    ''' item lists.
    ''' </summary>
    Friend WithEvents APPLICHECK_L2 As TextBox
    Friend WithEvents LabelL2 As Label
    Friend WithEvents Label217 As Label
    Friend WithEvents LabelRejectRelay As Label
    Friend WithEvents APPLICHECK_REJECTOUT As ComboBox
    Friend WithEvents Label218 As Label
    Friend WithEvents APPLICHECK_RELDELAY As TextBox
    Friend WithEvents Label219 As Label
    Friend WithEvents Label220 As Label
    Friend WithEvents APPLICHECK_RELHOLD As TextBox
    Friend WithEvents Label221 As Label
    Friend WithEvents Label222 As Label
    Friend WithEvents Label223 As Label
    Friend WithEvents APPLICHECK_REJECTINP As ComboBox
    Friend WithEvents Label226 As Label
    Friend WithEvents Label227 As Label
    Friend WithEvents APPLICHECK_SYNCOUT As ComboBox
    Friend WithEvents Label224 As Label
    Friend WithEvents Label225 As Label
    Friend WithEvents APPLICHECK_BUSYOUT As ComboBox
    ''' <summary>
    ''' In the SD4_ group, DELAY, HYST, BAND, VL and HOLD are TextBoxes, and REL, TYPE, DLOC and
    ''' TRIP are ComboBoxes.
    ''' </summary>
    Friend WithEvents PanelSD4 As Panel
    Friend WithEvents Label228 As Label
    Friend WithEvents Label229 As Label
    Friend WithEvents Label230 As Label
    Friend WithEvents Label231 As Label
    Friend WithEvents Label232 As Label
    Friend WithEvents Label233 As Label
    Friend WithEvents Label234 As Label
    Friend WithEvents Label235 As Label
    Friend WithEvents Label236 As Label
    Friend WithEvents SD4_DELAY As TextBox
    Friend WithEvents SD4_HYST As TextBox
    Friend WithEvents SD4_BAND As TextBox
    Friend WithEvents SD4_REL As ComboBox
    Friend WithEvents SD4_TYPE As ComboBox
    Friend WithEvents Label237 As Label
    Friend WithEvents Label238 As Label
    Friend WithEvents SD4_DLOC As ComboBox
    Friend WithEvents Label239 As Label
    Friend WithEvents SD4_TRIP As ComboBox
    Friend WithEvents SD4_VL As TextBox
    Friend WithEvents SD4_HOLD As TextBox
    Friend WithEvents Label240 As Label
    Friend WithEvents Label241 As Label
    Friend WithEvents Label242 As Label
    Friend WithEvents Label243 As Label
    Friend WithEvents Label244 As Label
    Friend WithEvents Label245 As Label
    ''' <summary>
    ''' Each of the 11 APPLIFILL_ settings is declared as a triplet: a disp-prefixed Label, a
    ''' Label-prefixed Label and the input control. Five settings (CYCLES, UNLOAD, RELENDCYCLE,
    ''' RELUNLOAD, INPUTUNLOAD) use ComboBoxes and the other six use TextBoxes, so any new setting
    ''' must follow the same triple naming.
    ''' </summary>
    Friend WithEvents dispAPPLIFILL_CYCLES As Label
    Friend WithEvents LabelAPPLIFILL_CYCLES As Label
    Friend WithEvents APPLIFILL_CYCLES As ComboBox
    Friend WithEvents dispAPPLIFILL_NUMCYCLES As Label
    Friend WithEvents LabelAPPLIFILL_NUMCYCLES As Label
    Friend WithEvents APPLIFILL_NUMCYCLES As TextBox
    Friend WithEvents dispAPPLIFILL_UNLOAD As Label
    Friend WithEvents LabelAPPLIFILL_UNLOAD As Label
    Friend WithEvents APPLIFILL_UNLOAD As ComboBox
    Friend WithEvents dispAPPLIFILL_WUNLOAD As Label
    Friend WithEvents LabelAPPLIFILL_WUNLOAD As Label
    Friend WithEvents APPLIFILL_WUNLOAD As TextBox
    Friend WithEvents dispAPPLIFILL_TUNLOAD As Label
    Friend WithEvents LabelAPPLIFILL_TUNLOAD As Label
    Friend WithEvents APPLIFILL_TUNLOAD As TextBox
    Friend WithEvents dispAPPLIFILL_TCLOSE As Label
    Friend WithEvents LabelAPPLIFILL_TCLOSE As Label
    Friend WithEvents APPLIFILL_TCLOSE As TextBox
    Friend WithEvents dispAPPLIFILL_TENDCYCLE As Label
    Friend WithEvents LabelAPPLIFILL_TENDCYCLE As Label
    Friend WithEvents APPLIFILL_TENDCYCLE As TextBox
    Friend WithEvents dispAPPLIFILL_DENDCYCLE As Label
    Friend WithEvents LabelAPPLIFILL_DENDCYCLE As Label
    Friend WithEvents APPLIFILL_DENDCYCLE As TextBox
    Friend WithEvents dispAPPLIFILL_RELENDCYCLE As Label
    Friend WithEvents LabelAPPLIFILL_RELENDCYCLE As Label
    Friend WithEvents APPLIFILL_RELENDCYCLE As ComboBox
    Friend WithEvents dispAPPLIFILL_RELUNLOAD As Label
    Friend WithEvents LabelAPPLIFILL_RELUNLOAD As Label
    Friend WithEvents APPLIFILL_RELUNLOAD As ComboBox
    Friend WithEvents dispAPPLIFILL_INPUTUNLOAD As Label
    Friend WithEvents LabelAPPLIFILL_INPUTUNLOAD As Label
    Friend WithEvents APPLIFILL_INPUTUNLOAD As ComboBox

#End Region

End Class
