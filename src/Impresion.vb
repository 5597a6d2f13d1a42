Public Module Impresion

    ''' <summary>
    ''' These are module-wide, so every caller shares one page position and one font.
    ''' </summary>
    Public Pagina_Numero As Integer = 0      ' Numero de la página actual
    Public Pagina_PosicionY As Single = 0    'Posición Y a tener en cuenta al imprimir
    Public Orientacion As eOrientacion
    Public AreaImprimible_Milimetros_Ancho As Single = 210     'A4
    Public AreaImprimible_Milimetros_Alto As Single = 297      'A4
    Public Duplex As eDuplex
    ''' <summary>
    ''' This is in millimetres and stays 4 until a font is chosen.
    ''' </summary>
    Public SaltoLinea As Single = 4
    Private Font As Font = New Font("Arial", 9, FontStyle.Regular)
    Private Brush As Brush = Brushes.Black

    ''' <summary>
    ''' Until this runs, the area keeps its A4 defaults of 210 x 297.
    ''' </summary>
    Public Sub Captura_Caracteristicas_Actuales_Impresora(ByVal elPrintDocument As Printing.PrintDocument)
        'Informa de características varias de la impresora que se va a usar
        'Deberá ser informado en cada impresión, PorEjenmplo en el PrintDocument_BeginPrint
        'Debería comprobar con el valida que printsettings tiene sentido. 
        'Si se le pasa una impresora de red ausente se produce 
        'una excepcion al preguntar por duplex
        ' Mono leaves PrintableArea empty; the area then keeps its last values (A4 at first).
        If elPrintDocument.PrinterSettings.DefaultPageSettings.PrintableArea.IsEmpty Then Exit Sub
        If elPrintDocument.DefaultPageSettings.Landscape Then 'Orientación Horizontal
            Orientacion = eOrientacion.Horizontal
            'Corrijo el area imprimible, voy dejando siempre un margen de 0.05 cent de milimtro 
            AreaImprimible_Milimetros_Ancho = DecimasPulgada_a_Milimetros(CSng(elPrintDocument.PrinterSettings.DefaultPageSettings.PrintableArea.Height)) - 0.05
            AreaImprimible_Milimetros_Alto = DecimasPulgada_a_Milimetros(CSng(elPrintDocument.PrinterSettings.DefaultPageSettings.PrintableArea.Width))
            ' Ajusto tamaño al margen con el que se produce el origen de coordenadas.
            ' Si  hay margen superior o izquierdo. Cuando es distinto de cero hay que ajustar el area imprimible
            ' En horizontal tenemos margen superior y margen izquierdo.
            If elPrintDocument.PrinterSettings.DefaultPageSettings.PrintableArea.Y > 16.7 Then  ' es muy cero con decimales
                ' Only the offset beyond 16.7 hundredths is subtracted. For example, Y = 30 gives
                ' 13.3, which becomes 3.37 mm.
                AreaImprimible_Milimetros_Alto -= DecimasPulgada_a_Milimetros(CSng(elPrintDocument.PrinterSettings.DefaultPageSettings.PrintableArea.Y - 16.7))
            End If
            If elPrintDocument.PrinterSettings.DefaultPageSettings.PrintableArea.X > 16.7 Then  ' es muy cero con decimales
                AreaImprimible_Milimetros_Ancho -= DecimasPulgada_a_Milimetros(CSng(elPrintDocument.PrinterSettings.DefaultPageSettings.PrintableArea.X - 16.7))
            End If

        Else  'Orientación vertical
            Orientacion = eOrientacion.Vertical
            'En vertical al revés



            AreaImprimible_Milimetros_Alto = DecimasPulgada_a_Milimetros(CSng(elPrintDocument.PrinterSettings.DefaultPageSettings.PrintableArea.Height))
            AreaImprimible_Milimetros_Ancho = DecimasPulgada_a_Milimetros(CSng(elPrintDocument.PrinterSettings.DefaultPageSettings.PrintableArea.Width))
            ' En vertical  el margen izquierdo
            If elPrintDocument.PrinterSettings.DefaultPageSettings.PrintableArea.X > 16.7 Then  ' es muy cero con decimales
                AreaImprimible_Milimetros_Ancho -= DecimasPulgada_a_Milimetros(CSng(elPrintDocument.PrinterSettings.DefaultPageSettings.PrintableArea.X - 16.7))
            End If
            ' En vertical el margen superior
            If elPrintDocument.PrinterSettings.DefaultPageSettings.PrintableArea.Y > 16.7 Then  ' es muy cero con decimales
                AreaImprimible_Milimetros_Alto -= DecimasPulgada_a_Milimetros(CSng(elPrintDocument.PrinterSettings.DefaultPageSettings.PrintableArea.Y - 16.7))
            End If
        End If
        Select Case elPrintDocument.PrinterSettings.Duplex
            Case Printing.Duplex.Simplex
                Duplex = eDuplex.No
            Case Printing.Duplex.Vertical, Printing.Duplex.Horizontal
                Duplex = eDuplex.Si
            Case Else
                Duplex = eDuplex.Indeterminado
        End Select
    End Sub

    Public Function Cambia_Tipo_Letra(ByVal _ListaFontNames As String, ByVal _FontSize As Single, ByVal _FontStyle As FontStyle) As Boolean
        'Intenta colocar el tipo de letra en el orden que le indica en _ListaFontNames
        'Retorna verdadero si la primera letra de esa lista estuviera instalada sino retorna FALSO
        'Si no existe ninguna de las letras de la lista, deja la letra por defecto Arial
        'El primer nombre de letra es el que se utliza si la lista no fuera un array
        If Not _ListaFontNames.Contains(";") Then
            ' Commas act as separators only when the list contains no ';'.
            _ListaFontNames = Replace(_ListaFontNames, ",", ";")
        End If
        For Each posiblefont In Split(_ListaFontNames, ";")

            ' If the current font already has this name, size and style, it returns True without
            ' rebuilding the font.
            If posiblefont = Font.Name And _FontSize = Font.Size And _FontStyle = Font.Style Then
                Return True
            End If
            If posiblefont.Length > 0 Then
                Try
                    'Si se le pasa un nombre de font inválido la instrucción no da error, pero tampoco crea el font
                    CambiaFont(New Font(posiblefont, _FontSize)) 'Recrea el font
                Catch ex As Exception
                End Try
                If Font.Name.ToString.Contains(posiblefont) Then ' Una condición mas para saber si el font existe
                    Try
                        CambiaFont(New Font(posiblefont, _FontSize, _FontStyle)) 'Recrea el font
                        ' The line step is the font height converted to millimetres plus a 0.1 mm
                        ' gap.
                        SaltoLinea = 0.1 + DecimasPulgada_a_Milimetros(Font.GetHeight)
                        ' Any listed font found returns here, not only the first. If the size was
                        ' not honoured, it returns False but keeps that font.
                        If Font.Size = _FontSize Then
                            Return True
                        Else
                            Return False
                        End If
                    Catch ex As Exception
                    End Try

                End If
            End If
        Next

        ' No listed font was usable, so Arial is used with the requested size and style.
        CambiaFont(New Font("Arial", _FontSize, _FontStyle))
        SaltoLinea = 0.1 + DecimasPulgada_a_Milimetros(Font.GetHeight)
        Return False
    End Function
    Private Sub CambiaFont(ByVal nuevo As Font)
        Dim anterior As Font = Font
        Font = nuevo
        If anterior IsNot Nothing AndAlso anterior IsNot nuevo Then anterior.Dispose()
    End Sub
    Public Enum eOrientacion
        Vertical = 0
        Horizontal = 1
    End Enum
    Public Enum eDuplex
        Indeterminado = 0
        No = 1
        Si = 2
    End Enum
    Public Enum eImprimeTexto_Alineacion
        Izquierda = 0
        Derecha = 1
        Centro = 2
    End Enum

    Public Sub ImprimeTexto(ByRef PrintPageEventArgs As Printing.PrintPageEventArgs, _
   ByVal Texto As String, ByVal PosicionX As Single, ByVal PosicionY As Single,
   Optional ByVal Alineacion As eImprimeTexto_Alineacion = eImprimeTexto_Alineacion.Izquierda,
                        Optional ByVal _font As Font = Nothing, Optional ByVal _brush As Brush = Nothing)
        'Imprime un texto, Si la posicionX o posicionY están en negativo entiende que es coordenada relativa al final del area imprimible
        If PosicionX < 0 Then PosicionX = AreaImprimible_Milimetros_Ancho - Math.Abs(PosicionX)
        ' Zero counts as absolute. For example, Y = -15 with Alto 280 gives 265.
        If PosicionY < 0 Then PosicionY = AreaImprimible_Milimetros_Alto - Math.Abs(PosicionY)

        If _font Is Nothing Then _font = Font
        If _brush Is Nothing Then _brush = Brush
        'Posición
        Select Case Alineacion
            Case eImprimeTexto_Alineacion.Derecha
                ' For right alignment, X is the right edge. The width is measured with _font.
                PosicionX = PosicionX - Text_Width(PrintPageEventArgs, Texto, _font)
            Case eImprimeTexto_Alineacion.Centro
                PosicionX = PosicionX - (Text_Width(PrintPageEventArgs, Texto, _font) / 2)
        End Select

        Try
            PrintPageEventArgs.Graphics.DrawString(Texto, _font, _brush, PosicionX, PosicionY)
        Catch ex As Exception
            ' A drawing failure shows a message and the page goes on.
            MsgBox(ex.Message)
        End Try
    End Sub
    'http://www.vb.net-informations.com/communications/getting-text-width.htm#wc
    Public Function Text_Width(ByRef PrintPageEventArgs As Printing.PrintPageEventArgs, _
   ByVal Texto As String, Optional ByVal _Font As Font = Nothing) As Single
        If _Font Is Nothing Then _Font = Font
        'Obtiene la longitud de un string
        Dim ret As Single = 0.0
        If Not Texto Is Nothing Then
            If Texto.Length > 0 Then
                Using fmt As New StringFormat
                    Dim rectF As New RectangleF(0, 0, 32000, 32000)
                    Dim ranges(1) As CharacterRange
                    ranges(0) = New CharacterRange(0, Texto.Length)
                    fmt.SetMeasurableCharacterRanges(ranges)
                    Dim medidas As Region() = _
                    PrintPageEventArgs.Graphics.MeasureCharacterRanges( _
                        Texto, _Font, rectF, fmt)
                    rectF = medidas(0).GetBounds( _
                        PrintPageEventArgs.Graphics)
                    For Each medida As Region In medidas
                        medida.Dispose()
                    Next
                    ' Uses Right rather than Width, so any left offset before the first glyph is
                    ' counted.
                    ret = rectF.Right
                End Using
            End If
            ' A zero measurement falls back to MeasureString. Nothing or an empty string returns
            ' 0.
            If ret = 0 Then ret = PrintPageEventArgs.Graphics.MeasureString(Texto, _Font).Width
        End If
        Return ret
    End Function

    Private Function DecimasPulgada_a_Milimetros(ByVal Decimas_de_Pulgada As Single) As Single
        'Convierte de centesimas de pulgada a milimetros
        Dim Paso_Pulgada_a_Milimetro As Single = Decimas_de_Pulgada * 25.4 / 100
        ' Values are rounded down by 0.01 mm. For example, 827 hundredths gives 210.058, minus
        ' 0.01 is 210.048, which rounds to 210.05.
        Dim ret As Single = Math.Round(Paso_Pulgada_a_Milimetro - 0.01, 2) 'Me  quedo mejor por abajo 1cent de milimetro
        Return ret
    End Function
    ''' <summary>
    ''' True when one more line plus the footer margin would pass the printable height. For example,
    ''' with Alto 277, SaltoLinea 4 and margin 10, it is true once Pagina_PosicionY exceeds 263. The
    ''' caller must advance Pagina_PosicionY.
    ''' </summary>
    Public Function PRINTPAGE_ALCANZADO_FIN_PAGINA(Optional ByVal Milimetros_Margen_Pie As Single = 10) As Boolean
        'Me indica si llego al final (y por tanto hay que salir de imprimir
        'hay que ajustar un margen
        If Pagina_PosicionY + Milimetros_Margen_Pie + SaltoLinea > AreaImprimible_Milimetros_Alto Then Return True
        Return False
    End Function
    Public Const CortayJustificaString_Marca_Punto_y_aparte = "@puntoyaparte@"
    ''' <summary>
    ''' Inside CortayJustificaString these fields are hidden by parameters of the same names, so
    ''' that function never writes them.
    ''' </summary>
    Public Texto As String = ""
    Public TextoAImprimir As String = ""
    Public Resto As String = ""
    ''' <summary>
    ''' Returns one line no wider than Ancho when it fits by words, and sets Resto to the text left
    ''' over.
    ''' </summary>
    Public Function CortayJustificaString(ByVal PrintPageEventArgs As Printing.PrintPageEventArgs, ByVal Texto As String, ByRef Resto As String, ByVal Ancho As Single) As String
        'Toma el texto, lo parte por palabras hasta que salga el ANCHO,
        'Coge esa parte y la justifica con espacios hasta que sale el ANCHO 

        Dim RetornodeCarro = vbCrLf

        'Sustituye el retorno de carro por una marca
        If Texto.Contains(RetornodeCarro) Then
            ' Each vbCrLf becomes one ø, so word splitting keeps it as a single character. Resto
            ' keeps the ø marks, so passing Resto back in keeps the breaks.
            Texto = Replace(Texto, RetornodeCarro, "ø")
        End If
        'Si el texto termina con el caracter de punto y aparte se le retira
        'Se tendrá que usar la lógica para añadir los retornos donde proceda
        If Right(Texto, CortayJustificaString_Marca_Punto_y_aparte.Length) = CortayJustificaString_Marca_Punto_y_aparte Then
            'Salvo que solo sea el punto y aparte
            If Texto.Length > CortayJustificaString_Marca_Punto_y_aparte.Length Then
                ' The trailing paragraph mark becomes Ý, which blocks justification and is removed
                ' before returning.
                Texto = Left(Texto, Len(Texto) - CortayJustificaString_Marca_Punto_y_aparte.Length) & "Ý"
            Else
                Texto = "Ý"
            End If
        End If

        'Determino el Inicio del string
        '----------------------------------------------------------------------------------------------------
        Dim et1 As Integer
        Dim Auxtexto As String
        Dim Texto_Cortado As String
        Dim Cadena As String = Texto
        Dim Texto_a_Imprimir As String = ""
        Dim Continua As Boolean = True
        While Continua And Len(Cadena) > 0
            'Coge la longitud de una palabra y la va sumando si la longitud es menor 
            'que el ancho, y recoge la longitud del texto menor que el ancho
            If Text_Width(PrintPageEventArgs, Texto_a_Imprimir & " " & DesmontaString(Cadena, 1, " ")) <= Ancho Then
                ' The first word added leaves a leading space, which JustificaString trims.
                Texto_a_Imprimir = Texto_a_Imprimir & " " & DesmontaString(Cadena, 1, " ")
                ' Drops the word just taken and the space that followed it.
                Cadena = Trim(Mid(Cadena, 1 + Len(DesmontaString(Cadena, 1, " ")), Cadena.Length))
            Else
                'Ni una palabra se mete en su totalidad, tenemos que trocearla
                If Texto_a_Imprimir.Length = 0 Then
                    'recoge la primera palabra
                    Texto_a_Imprimir = DesmontaString(Cadena, 1, " ")
                    ' Not even the first word fits, so that word alone becomes the line, whatever
                    ' its width.
                    Cadena = Trim(Mid(Cadena, 1 + Len(DesmontaString(Cadena, 1, " ")), Cadena.Length))
                End If
                Continua = False
            End If
        End While
        'Busca la marca de retorno de carro en el texto a imprimir
        et1 = InStr(1, Texto_a_Imprimir, "ø", vbTextCompare)
        If et1 > 0 Then
            If et1 = Texto_a_Imprimir.Length Then ' Caesura al final, la recorto y no pongo ni retorno ni Ý
                Texto_a_Imprimir = Left(Texto_a_Imprimir, Texto_a_Imprimir.Length - 1) & "Ý"
            Else
                Auxtexto = Texto_a_Imprimir
                Texto_a_Imprimir = Left(Auxtexto, et1 - 1) & "Ý"
                ' Texto_a_Imprimir now has et1 characters, so this takes what follows the marker
                ' and puts it back in front of the text still to print.
                Cadena = Right(Auxtexto, Auxtexto.Length - Texto_a_Imprimir.Length) & " " & Cadena
            End If
        End If
        If Cadena.Contains("ø") Then
            Texto = Replace(Cadena, "ø", RetornodeCarro)
        End If
        'Retorno el texto sobrante (el que no ha cabido, cortado por la última palabra)
        Resto = Cadena

        '------------------------------------------------------------------------
        Texto_Cortado = JustificaString(PrintPageEventArgs, Texto_a_Imprimir, Ancho, 1)
        'Busco la Y acentuada en el extremo derecho para borrarla
        If Right(Texto_Cortado, "Ý".Length) = "Ý" Then
            'Salvo que solo sea el punto y aparte
            If Len(Texto_Cortado) > "Ý".Length Then
                ' The Ý is dropped here; a line holding only the marker comes back empty.
                Texto_Cortado = Left(Texto_Cortado, Texto_Cortado.Length - "Ý".Length)
            Else
                Texto_Cortado = ""
            End If
        End If
        Return Texto_Cortado

    End Function
    ''' <summary>
    ''' Trims the text and pads its spaces until the next space would reach Ancho. An Ancho of zero
    ''' or less returns it only trimmed.
    ''' </summary>
    Private Function JustificaString(ByVal PrintPageEventArgs As Printing.PrintPageEventArgs, ByVal Texto As String, ByVal Ancho As Single, ByVal nSeparador As Integer) As String
        'Retorna el texto justificado utilizando los separadores como expansión.
        Dim ret As String = ""
        'Si tiene separador de punto_y_aparte lo retira, se tendrá que reconstruir en el que llama a la función.
        If Right(Texto, Len(CortayJustificaString_Marca_Punto_y_aparte)) = CortayJustificaString_Marca_Punto_y_aparte Then
            If Len(Texto) > Len(CortayJustificaString_Marca_Punto_y_aparte) Then
                Texto = Left(Texto, Len(Texto) - Len(CortayJustificaString_Marca_Punto_y_aparte)) & "Ý" 'Necesita el caracter acentuado para justificar la finalización
            Else
                Texto = "Ý"
            End If
        End If
        ret = Trim(Texto) 'Retor por si se me atora por lo que sea
        ' Text is stretched only if it has a space and does not end in '.', ':' or Ý. The "And
        ' False" branch can never hold, so those endings are never justified.
        If Ancho > 0 And ret.Length > 0 And ret.Contains(" ") And (InStr(".:Ý", Right(Texto, 1)) = 0 Or (InStr(".:Ý", Right(Texto, 1)) > 0 And False)) Then
            'si es menor que cero es que no se debe justificar
            Dim separador As String = " "
            Dim et1 As Integer = 1 'Posición de el ultimo separador
            Dim sAuxextra As String 'Es el que voy a completiar con separadores
            sAuxextra = ret
            ' Each pass keeps the previous text and then adds one space after the next separator,
            ' so the result is the last version still narrower than Ancho. When no separator is
            ' left, the separator grows by one space and the scan restarts. For "a b c": "a  b c",
            ' then "a  b  c", then "a   b  c".
            Do While Text_Width(PrintPageEventArgs, sAuxextra) < Ancho
                ret = sAuxextra
                et1 = InStr(et1, sAuxextra, separador, vbTextCompare)
                If et1 > 0 Then  ' si me quedo sin separadores, se amplía el separador
                    'Añade el separador
                    sAuxextra = sAuxextra.Substring(0, et1) & " " & IIf(sAuxextra.Length > et1, sAuxextra.Substring(et1, sAuxextra.Length - et1), "")
                    et1 = et1 + Len(separador & " ")
                Else
                    et1 = 1
                    separador = separador & " "
                End If
            Loop
        End If
        'Busco la Y acentuada en el extremo derecho para borrarla
        If Right(Texto, Len("Ý")) = "Ý" Then
            'Salvo que solo sea el punto y aparte
            If Len(Texto) > Len("Ý") Then
                Texto = Left(Texto, Len(Texto) - Len("Ý"))
            Else
                Texto = ""
            End If
        End If

        Return ret
    End Function
    Public Function DesmontaString(ByVal cadena As String, ByVal posicion As Integer, ByVal separador As String) As String
        'Dependiendo de la cadena, posición y separador Retorna:
        'El número de trozos en la cadena al pasarle posicion=0
        'El trozo en la posicón indicada
        'Vacío cuando la posición es mayor que la cota
        Dim resp As String = ""
        Try
            Dim ParteCadena() As String = Split(cadena, separador)
            ' Position 1 is the first piece. Position 0 returns the count as text. A negative
            ' position throws, the message is shown and "" is returned.
            If posicion = 0 Then
                resp = ParteCadena.Length
            ElseIf posicion <= ParteCadena.Length Then
                resp = ParteCadena(posicion - 1)
            Else
                resp = ""
            End If
        Catch ex As Exception
            MsgBox("exception '" & ex.Message & "' en desmontastring - cadena:" & cadena & " posicion:" & posicion & " separador:" & separador)
        End Try
        Return resp
    End Function


    ''' <summary>
    ''' Draws four separate lines, clockwise from (x1, y1). Negative corners are resolved by each
    ''' line.
    ''' </summary>
    Public Sub DibujarCaja(ByRef PrintPageEventArgs As Printing.PrintPageEventArgs, _
        ByVal x1 As Single, ByVal y1 As Single, _
        ByVal x2 As Single, ByVal y2 As Single, _
        ByVal Grosor As Single, ByVal Color As Drawing.Color)
        '   ByVal Grosor  Espesor de las líneas
        DibujaLinea(PrintPageEventArgs, x1, y1, x2, y1, Grosor, Color)
        DibujaLinea(PrintPageEventArgs, x2, y1, x2, y2, Grosor, Color)
        DibujaLinea(PrintPageEventArgs, x2, y2, x1, y2, Grosor, Color)
        DibujaLinea(PrintPageEventArgs, x1, y2, x1, y1, Grosor, Color)
    End Sub
    Public Sub DibujaLinea(ByRef PrintPageEventArgs As Printing.PrintPageEventArgs, _
        ByVal x1 As Single, ByVal y1 As Single, _
        ByVal x2 As Single, ByVal y2 As Single, _
        ByVal Grosor As Single, ByVal Color As Drawing.Color)
        '   ByVal Grosor  Espesor de las líneas
        RecalculaCoordenadas(x1, y1, x2, y2)
        Using lapiz As New Pen(Color, Grosor)
            PrintPageEventArgs.Graphics.DrawLine(lapiz, x1, y1, x2, y2)
        End Using
    End Sub

    ''' <summary>
    ''' A negative coordinate is measured back from the far edge of the printable area. For example,
    ''' x = -10 with Ancho 200 gives 190.
    ''' </summary>
    Private Sub RecalculaCoordenadas(ByRef x1 As Single, ByRef y1 As Single, _
        ByRef x2 As Single, ByRef y2 As Single)
        'Revisar los parámetros de entrada para ajustar los valores negativos
        If x1 < 0 Then x1 = AreaImprimible_Milimetros_Ancho - Math.Abs(x1)
        If x2 < 0 Then x2 = AreaImprimible_Milimetros_Ancho - Math.Abs(x2)
        If y1 < 0 Then y1 = AreaImprimible_Milimetros_Alto - Math.Abs(y1)
        If y2 < 0 Then y2 = AreaImprimible_Milimetros_Alto - Math.Abs(y2)
    End Sub
End Module
