' Prints the device configuration as a paged report, with coordinates in millimetres and one boxed
' section per configuration panel. The PrintPage handler runs once per page and keeps its progress
' in form-level state: Pagina_Numero counts pages, Pagina_PosicionY is the vertical cursor, and
' NodosImpresos holds the keys of sections already drawn. Before a section is drawn,
' ImprimeControles_EspacioNecesario estimates its height from the field numbers stored in the
' controls' Tags. ImprimeControles then draws each tagged control at its field number, starting
' from the given Y. A new print job needs Pagina_Numero back at zero and NodosImpresos emptied,
' because this code only increments and adds to them.
Imports System.Drawing.Printing

Partial Public Class FrmPrincipal
    Inherits System.Windows.Forms.Form

#Region "COSAS DE IMPRESION"


    ''' <summary>
    ''' Runs once per printed page. Sections are tried in a fixed order, and any key already in
    ''' NodosImpresos is skipped. The first section that does not fit sets HasMorePages and jumps to
    ''' FIN, so the next call starts with that same section at the top of a fresh page. A section is
    ''' never split across pages.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' EspacioNecesario holds the measured height of the section being tried. valor holds the
        ' "/total" suffix used in the footer.
        Dim EspacioNecesario As Single = 0, valor As String
        Dim txt As String
        Dim PaginaTemp As Single


        ' Every position and size passed to the drawing helpers below is in millimetres.
        e.Graphics.PageUnit = GraphicsUnit.Millimeter


        ' Pagina_Numero keeps its value between calls, so only the first call of a job sees 1.
        Pagina_Numero += 1

        ' The title and the observations appear only on the first page.
        If Pagina_Numero = 1 Then

            Pagina_PosicionY = 15
            DibujarCaja(e, 17, Pagina_PosicionY - 0.7, Caja_X2, Pagina_PosicionY + 6, 0.2, Color.Black)

            Using FuenteTitulo As New Font("Arial", 13, FontStyle.Bold)
                ' The title is drawn 1 mm inside the left margin at x = 17.
                e.Graphics.DrawString(My.Resources.textos.PrintConfigSWIFT, FuenteTitulo, Brushes.Black, 17 + 1, Pagina_PosicionY)
            End Using


            ' IMPRIME OBSERVACIONES
            Pagina_PosicionY = 25
            Cambia_Tipo_Letra("Arial", 9, FontStyle.Bold)
            Using FuenteObs As New Font("Arial", 9, FontStyle.Bold)
                e.Graphics.DrawString(My.Resources.textos.PrintObs, FuenteObs, Brushes.Black, 17 + 1, Pagina_PosicionY)
            End Using

            ' Observation lines are spaced 5 mm apart. Sections use 4.5 mm (set further down).
            SaltoLinea = 5

            Dim X = 20
            ' The first observation line starts just after the label: 17 + 1 for the margin, plus
            ' the label width, plus a 1 mm gap. Every later line starts at X = 20 mm (set at the
            ' end of each loop pass).
            Dim X_DESPLAZAMIENTO = 17 + 1 + Text_Width(e, My.Resources.textos.PrintObs.ToString, Nothing) + 1

            Texto = txtObservacionesFichero.Text & "@puntoyaparte@"

            ' Each pass cuts from Texto one line that fits the remaining width and leaves the rest
            ' in Resto. The loop ends once Resto is empty.
            Resto = Texto
            While Len(Resto) > 0
                ' The width is measured up to x = 190. Example: with a 20 mm label, the first line
                ' starts at 39 and may be 151 mm wide; later lines start at 20 and may be 170 mm
                ' wide.
                TextoAImprimir = CortayJustificaString(e, Texto, Resto, 190 - X_DESPLAZAMIENTO)
                ImprimeTexto(e, TextoAImprimir, X_DESPLAZAMIENTO, Pagina_PosicionY, eImprimeTexto_Alineacion.Izquierda, Nothing, Nothing)
                Pagina_PosicionY += SaltoLinea
                X_DESPLAZAMIENTO = X
                Texto = Resto
            End While
            ' Leaves one blank observation line before the first section.
            Pagina_PosicionY += SaltoLinea

            ' Page 1 is chosen by Pagina_Numero, not by this key. The key only records that the
            ' header was printed.
            NodosImpresos.Add("Cabecera")

        Else
            ' Continuation pages start at the same top margin as the title on page 1.
            Pagina_PosicionY = 15

        End If

        ' This 4.5 mm is also the bottom reserve in every fit test below. It keeps the sections
        ' clear of the page-number line.
        SaltoLinea = 4.5

        PaginaTemp = Pagina_PosicionY

        ' Every section block repeats one pattern. Skip it if its key is already recorded. Measure
        ' it. If it overflows, break the page. Otherwise draw the title box and controls, move the
        ' cursor past the measured height plus a 4.6 mm gap, and record the key.
        If Not NodosImpresos.Contains("NodoDEF") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelDEF, e, False)

            ' Example: Y = 40, height 50, printable height 270. 40 + 50 = 90, which is not above
            ' 265.5, so the section is drawn. The next section then starts at 40 + 50 + 4.6 =
            ' 94.6.
            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                ' Jumping to FIN skips all remaining sections but still prints the page number.
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoDEF").Text, EspacioNecesario)
                ' ImprimeControles receives Y by value and does not move the cursor. That is why
                ' the next line rebuilds the cursor from PaginaTemp instead of reading back any
                ' position the title helper may have left.
                ImprimeControles(PanelDEF, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoDEF")
            End If
        End If


        If Not NodosImpresos.Contains("NodoOPT") Then

            ' Options are measured with SonOptions = True. An OPT_BLQTEC field therefore makes the
            ' section 14 mm taller than the normal formula.
            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelOPT, e, True)

            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoOPT").Text, EspacioNecesario)
                ' Options are drawn by ImprimeControles2 rather than ImprimeControles.
                ImprimeControles2(PanelOPT, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoOPT")
            End If
        End If


        If Not NodosImpresos.Contains("NodoAPPLI") Then

            Dim ImprimeApp_Filler As Boolean = False

            ' Index 1 adds the CHECK panel and index 2 adds the FILL panel plus five tab pages.
            ' All parts are summed into one height, so the whole APPLI block must fit on one page
            ' together.
            Select Case APPLI_APP.SelectedIndex

                Case 1 ' CHECK

                    EspacioNecesario = ImprimeControles_EspacioNecesario(PanelAPPLI, e, False) + ImprimeControles_EspacioNecesario(PanelAPPLI_CHECK, e, False)
                    ImprimeApp_Filler = True

                Case 2 ' FILL

                    EspacioNecesario = ImprimeControles_EspacioNecesario(PanelAPPLI, e, False) + ImprimeControles_EspacioNecesario(PanelAPPLI_FILL, e, False)
                    EspacioNecesario += ImprimeControles_EspacioNecesario(TabSTART, e, False)
                    EspacioNecesario += ImprimeControles_EspacioNecesario(TabPROC, e, False)
                    EspacioNecesario += ImprimeControles_EspacioNecesario(TabEND, e, False)
                    EspacioNecesario += ImprimeControles_EspacioNecesario(TabDSRELAYS, e, False)
                    EspacioNecesario += ImprimeControles_EspacioNecesario(TabDSINPUTS, e, False)
                    ImprimeApp_Filler = True

                Case Else

                    EspacioNecesario = ImprimeControles_EspacioNecesario(PanelAPPLI, e, False)
                    ImprimeApp_Filler = False

            End Select

            ' The fit test uses the combined height. A selected CHECK or FILL part therefore moves
            ' the main APPLI panel to the next page too.
            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoAPPLI").Text, EspacioNecesario)
                ImprimeControles(PanelAPPLI, e, Pagina_PosicionY)
                NodosImpresos.Add("NodoAPPLI")

                ' si hay que imprimir el funcionamiento de la 'APPLI' imprimo ahora
                If ImprimeApp_Filler Then
                    ' The cursor moves below the main panel plus 4.5 mm, and the next line takes
                    ' 4.0 mm back, for a net gap of 0.5 mm. Example: Y = 100 and panel height 34
                    ' give 138.5, then 134.5.
                    Pagina_PosicionY += ImprimeControles_EspacioNecesario(PanelAPPLI, e, False) + SaltoLinea
                    Select Case APPLI_APP.SelectedIndex

                        Case 1
                            Pagina_PosicionY -= 4.0
                            ImprimeControles(PanelAPPLI_CHECK, e, Pagina_PosicionY)

                            ' CHECK resets the cursor from the section start and the combined
                            ' height, like the single-panel sections.
                            Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                            NodosImpresos.Add("APPLI_CHECK")

                        Case 2
                            Pagina_PosicionY -= 4.0
                            ' FILL stacks its parts instead. Each one is drawn at the cursor, then
                            ' the cursor is advanced by that part's own measured height.
                            ImprimeControles(PanelAPPLI_FILL, e, Pagina_PosicionY)
                            Pagina_PosicionY += ImprimeControles_EspacioNecesario(PanelAPPLI_FILL, e, False)

                            ImprimeControles(TabSTART, e, Pagina_PosicionY)
                            Pagina_PosicionY += ImprimeControles_EspacioNecesario(TabSTART, e, False)

                            ImprimeControles(TabPROC, e, Pagina_PosicionY)
                            Pagina_PosicionY += ImprimeControles_EspacioNecesario(TabPROC, e, False)

                            ImprimeControles(TabEND, e, Pagina_PosicionY)
                            Pagina_PosicionY += ImprimeControles_EspacioNecesario(TabEND, e, False)

                            ImprimeControles(TabDSRELAYS, e, Pagina_PosicionY)
                            Pagina_PosicionY += ImprimeControles_EspacioNecesario(TabDSRELAYS, e, False)

                            ImprimeControles(TabDSINPUTS, e, Pagina_PosicionY)
                            Pagina_PosicionY += ImprimeControles_EspacioNecesario(TabDSINPUTS, e, False)

                            ' The end of FILL adds the usual 4.6 mm gap to the stacked position
                            ' rather than recomputing from PaginaTemp.
                            Pagina_PosicionY += 4.6
                            NodosImpresos.Add("APPLI_FILL")

                        Case Else

                    End Select
                Else
                    ' Without a CHECK or FILL part, the cursor moves past the main panel alone
                    ' plus the gap.
                    Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                End If

            End If
        End If


        If Not NodosImpresos.Contains("NodoRS485") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelRS485, e, False)

            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoRS485").Text, EspacioNecesario)
                ImprimeControles(PanelRS485, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoRS485")
            End If
        End If


        If Not NodosImpresos.Contains("NodoRS232") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelRS232, e, False)


            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoRS232").Text, EspacioNecesario)
                ImprimeControles(PanelRS232, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoRS232")
            End If
        End If


        If Not NodosImpresos.Contains("NodoFBPROFIBUS") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelFBPROFIBUS, e, False)

            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                ' The fieldbus section titles come from child nodes under NodoFB, not from
                ' top-level tree nodes.
                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoFB").Nodes.Item("NodoFBPROFIBUS").Text, EspacioNecesario)
                ImprimeControles(PanelFBPROFIBUS, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoFBPROFIBUS")
            End If
        End If


        If Not NodosImpresos.Contains("NodoFBPROFINET") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelFBPROFINET, e, False)

            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoFB").Nodes.Item("NodoFBPROFINET").Text, EspacioNecesario)
                ImprimeControles(PanelFBPROFINET, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoFBPROFINET")
            End If
        End If

        If Not NodosImpresos.Contains("NodoFBETHERNETIP") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelFBETHERNETIP, e, False)

            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoFB").Nodes.Item("NodoFBETHERNETIP").Text, EspacioNecesario)
                ImprimeControles(PanelFBETHERNETIP, e, Pagina_PosicionY)
                ' Ethernet/IP draws one extra item after its panel, starting from the same Y.
                ImprimeControlFBETHERNETIP(1, e, False, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoFBETHERNETIP")
            End If
        End If


        If Not NodosImpresos.Contains("NodoSA") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelSA, e, False)

            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoSA").Text, EspacioNecesario)
                ImprimeControles(PanelSA, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoSA")
            End If
        End If


        If Not NodosImpresos.Contains("NodoSD (1)") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelSD1, e, False)

            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                ' The numbered output panels share one tree-node title, with " (1)" to " (4)"
                ' appended. The same suffix forms each NodosImpresos key.
                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoSD").Text & " (1)", EspacioNecesario)
                ImprimeControles(PanelSD1, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoSD (1)")
            End If
        End If


        If Not NodosImpresos.Contains("NodoSD (2)") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelSD2, e, False)


            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoSD").Text & " (2)", EspacioNecesario)
                ImprimeControles(PanelSD2, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoSD (2)")
            End If
        End If

        If Not NodosImpresos.Contains("NodoSD (3)") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelSD3, e, False)

            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoSD").Text & " (3)", EspacioNecesario)
                ImprimeControles(PanelSD3, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoSD (3)")
            End If
        End If

        ' The fourth output panel is only measured and printed when bCuarta_DOUT_Presente is set.
        ' Otherwise its key is never added.
        If bCuarta_DOUT_Presente AndAlso Not NodosImpresos.Contains("NodoSD (4)") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelSD4, e, False)

            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoSD").Text & " (4)", EspacioNecesario)
                ImprimeControles(PanelSD4, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoSD (4)")

            End If
        End If

        ' The input panels follow the same numbered title and key scheme as the output panels.
        If Not NodosImpresos.Contains("NodoED (1)") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelED1, e, False)

            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoED").Text & " (1)", EspacioNecesario)
                ImprimeControles(PanelED1, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoED (1)")
            End If
        End If


        If Not NodosImpresos.Contains("NodoED (2)") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelED2, e, False)

            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoED").Text & " (2)", EspacioNecesario)
                ImprimeControles(PanelED2, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoED (2)")
            End If
        End If


        If Not NodosImpresos.Contains("NodoED (3)") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelED3, e, False)

            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoED").Text & " (3)", EspacioNecesario)
                ImprimeControles(PanelED3, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoED (3)")
            End If
        End If


        ' The two CAL panels use their own tree nodes for titles.
        If Not NodosImpresos.Contains("NodoCAL1") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelCAL1, e, False)

            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoCAL1").Text, EspacioNecesario)
                ImprimeControles(PanelCAL1, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoCAL1")

            End If
        End If


        If Not NodosImpresos.Contains("NodoCAL2") Then

            EspacioNecesario = ImprimeControles_EspacioNecesario(PanelCAL2, e, False)

            If Pagina_PosicionY + EspacioNecesario > AreaImprimible_Milimetros_Alto - SaltoLinea Then
                e.HasMorePages = True
                GoTo FIN
            Else

                PaginaTemp = Pagina_PosicionY

                PrintDocument1_AbreControl_TituloYCaja(e, arbol.Nodes.Item("NodoCAL2").Text, EspacioNecesario)
                ImprimeControles(PanelCAL2, e, Pagina_PosicionY)

                Pagina_PosicionY = PaginaTemp + EspacioNecesario + 4.6
                NodosImpresos.Add("NodoCAL2")
            End If
        End If

        ' Reaching this line means every section fit, so this page is the last one.
        e.HasMorePages = False

FIN:

        ' IMPRIME NÚMERO DE PÁGINAS:
        Pagina_PosicionY = AreaImprimible_Milimetros_Alto - 5

        Cambia_Tipo_Letra("Arial", 7, FontStyle.Regular)

        txt = Format(Pagina_Numero, "0")
        ' The total is only known on the last page. Three pages therefore print "Pag. 1", "Pag. 2"
        ' and "Pag. 3/3".
        If Not e.HasMorePages Then valor = "/" & Format(Pagina_Numero, "0") Else valor = ""
        ImprimeTexto(e, "Pag. " & txt & valor, 17 - 26, Pagina_PosicionY, eImprimeTexto_Alineacion.Derecha, Nothing, Nothing)

    End Sub

    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint

    End Sub

#End Region


    ' PARA LOS PANELES SELECCIONADOS EN EL TREEVIEW
    Private Function ImprimeControles_EspacioNecesario(ByVal cont As Control, ByVal e As PrintPageEventArgs, Optional ByVal SonOptions As Boolean = False) As Single
        ' Estimates a section's height in mm from the highest field number among its tagged
        ' controls. Five fields share a 16 mm row.
        Dim Have As Single = 0, P() As String
        Dim Campos As Long, CampoMayor As Integer

        ' Stays 0 when no control carries a field number.
        CampoMayor = 0

        Dim bHayCamposBloqueoTecnico As Boolean = False

        ' Tamaño de los inputs y labels del paràmetro
        Have += 4

        Dim Tag As String
        If SonOptions = False Then

            For Each C As Control In cont.Controls
                Tag = C.Tag
                ' Tags are split on "#". Text boxes and combo boxes carry their field number in
                ' element 3, and labels carry it in element 0. A tag with fewer elements, or a
                ' non-numeric number, raises an exception in CInt or the array index.
                If TypeOf C Is TextBox Then
                    If Pis(Tag, 1, "#") = "TXTPARAM" Then
                        P = Split(Tag, "#")
                        CampoMayor = Math.Max(CampoMayor, CInt(P(3)))
                    End If
                ElseIf TypeOf C Is ComboBox Then
                    ' Both CMBPARAM and CMBPARAMVAL combo boxes count toward the highest field
                    ' number.
                    If Pis(Tag, 1, "#") = "CMBPARAM" Or Pis(Tag, 1, "#") = "CMBPARAMVAL" Then
                        P = Split(Tag, "#")
                        CampoMayor = Math.Max(CampoMayor, CInt(P(3)))
                    End If
                Else
                    If TypeOf C Is Label Then
                        'Panel DEF
                        If Pis(Tag, 1, "#") <> "" Then
                            P = Split(Tag, "#")
                            ' Labels whose first element is "E" are ignored when finding the
                            ' highest field number.
                            If P(0) <> "E" Then
                                CampoMayor = Math.Max(CampoMayor, CInt(P(0)))
                            End If
                        End If
                    End If
                End If
            Next
        Else

            ' This branch matches the one above, except that it watches for a control named
            ' OPT_BLQTEC.
            For Each C As Control In cont.Controls
                Tag = C.Tag
                If TypeOf C Is TextBox Then
                    If Pis(Tag, 1, "#") = "TXTPARAM" Then
                        P = Split(Tag, "#")
                        ' OPT_BLQTEC still counts toward the highest field, but it also switches
                        ' the height to the taller formula below.
                        If C.Name <> "OPT_BLQTEC" Then
                            CampoMayor = Math.Max(CampoMayor, CInt(P(3)))
                        Else
                            bHayCamposBloqueoTecnico = True
                            CampoMayor = Math.Max(CampoMayor, CInt(P(3)))
                        End If
                    End If
                ElseIf TypeOf C Is ComboBox Then
                    If Pis(Tag, 1, "#") = "CMBPARAM" Or Pis(Tag, 1, "#") = "CMBPARAMVAL" Then
                        P = Split(Tag, "#")
                        If C.Name <> "OPT_BLQTEC" Then
                            CampoMayor = Math.Max(CampoMayor, CInt(P(3)))
                        Else
                            bHayCamposBloqueoTecnico = True
                            CampoMayor = Math.Max(CampoMayor, CInt(P(3)))
                        End If
                    End If
                Else
                    If TypeOf C Is Label Then
                        'Panel DEF
                        If Pis(Tag, 1, "#") <> "" Then
                            P = Split(Tag, "#")
                            If P(0) <> "E" Then
                                CampoMayor = Math.Max(CampoMayor, CInt(P(0)))
                            End If
                        End If
                    End If
                End If
            Next

        End If

        ' Si no hay campos de bloqueo Técnico
        If Not bHayCamposBloqueoTecnico Then
            Campos = 5
            ' Integer division truncates, so fields 1 to 5 make one row and 6 to 10 make two.
            ' Example: highest field 7 gives 16·1 + 16 + 2 = 34, plus the initial 4, for 38 mm.
            ' With no fields, (−1) \ 5 is 0 in VB, giving 22 mm.
            Have += (16 * ((CampoMayor - 1) \ Campos) + 16 + 2)
            ' Para el NOMBRE GLOBAL POR PROFINET
            If cont.Name = PanelFBPROFINET.Name AndAlso FBPROFINET_CUSTOMNAME.Text.Length > 63 Then
                ' A Profinet custom name longer than 63 characters reserves another 10 mm.
                Have += 10
            End If
        Else ' Hay bloque técnico.
            Campos = 5
            ' Same rows, but the last term is 16 mm instead of 2 mm. Example: highest field 7
            ' gives 4 + 16 + 16 + 16 = 52 mm.
            Have += (16 * ((CampoMayor - 1) \ Campos) + 16 + 16)
        End If

        Return Have

    End Function


    ''' <summary>
    ''' Draws every tagged control of a container at the field position read from its Tag. Y is
    ''' taken by value, so the caller's cursor does not move; each caller advances it using
    ''' ImprimeControles_EspacioNecesario.
    ''' </summary>
    Private Sub ImprimeControles(ByVal cont As Control, ByVal e As System.Drawing.Printing.PrintPageEventArgs, Optional ByVal PosicionY As Single = 0)
        Dim P() As String

        For Each C As Control In cont.Controls
            If TypeOf C Is TextBox Then
                ' TXTPARAM2 text boxes are drawn as well. A text box with an empty field element
                ' is skipped.
                If Pis(C.Tag, 1, "#") = "TXTPARAM" Or Pis(C.Tag, 1, "#") = "TXTPARAM2" Then
                    ' ENTRE LINEAS
                    P = Split(C.Tag, "#")
                    If P(3) <> "" Then
                        ImprimeControl(C, CInt(P(3)), e, False, PosicionY)
                    End If
                End If
            ElseIf TypeOf C Is ComboBox Then
                If Pis(C.Tag, 1, "#") = "CMBPARAM" Or Pis(C.Tag, 1, "#") = "CMBPARAMVAL" Then
                    P = Split(C.Tag, "#")
                    ' Combo boxes pass their field number from element 3, the same position as
                    ' text boxes.
                    ImprimeControl(C, CInt(P(3)), e, False, PosicionY)
                End If
            ElseIf TypeOf C Is Label Then
                'Panel DEF
                If Pis(C.Tag, 1, "#") <> "" Then
                    P = Split(C.Tag, "#")
                    If P(0) <> "E" Then
                        ' Labels pass their element 0 number, and True tells ImprimeControl it is
                        ' drawing a label.
                        ImprimeControl(C, CInt(P(0)), e, True, PosicionY)
                    End If
                End If
            End If
        Next

    End Sub

End Class
