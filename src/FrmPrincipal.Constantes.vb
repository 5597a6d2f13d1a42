' Adds to the main form a list item that carries an integer index but displays its text, plus
' enumerations of fixed sizes, display formats, byte orders, the last button used and access
' kinds.
Option Strict On
Option Explicit On


Imports Microsoft.VisualBasic.ControlChars
Imports SMRN
Imports System.IO.File

Partial Public Class FrmPrincipal
	Inherits System.Windows.Forms.Form

    Public Class ElementoLista

        Public indice As Integer
        Public texto As String

        ''' <summary>
        ''' List and combo box controls call ToString to draw each item, so only texto is shown
        ''' while indice travels with the item.
        ''' </summary>
        Public Overrides Function ToString() As String

            Return (Me.texto)
        End Function
    End Class

#Region "Constantes"

    Public Enum ARRAY_SIZE
        REG_ARRAY_SIZE = 2100
        FLOAT_ARRAY_SIZE = 70
    End Enum

    Public Enum FORMATD
        HEX4 = 0
        FLOAT = 1
        DECS = 2
        DECU = 3
    End Enum

    Public Enum FLFMT
        FLFMT_B3B2B1B0 = 0
        FLFMT_B2B3B0B1 = 1
        FLFMT_B0B1B2B3 = 2
        FLFMT_B1B0B3B2 = 3
    End Enum

    Public Enum LAST_BUTTON
        READ = 0
        WRITE = 1
    End Enum

    Public Enum ACCESS
        COILS = 0
        DISCRETE_INPUTS = 1
        INPUT_REGISTERS = 2
        HOLDING_REGISTERS = 3
    End Enum

#End Region

End Class
