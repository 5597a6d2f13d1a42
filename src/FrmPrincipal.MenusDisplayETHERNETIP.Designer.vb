Partial Class FrmPrincipal
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPrincipal))
        Me.SD2_TYPE.Items.AddRange(New Object() {resources.GetString("SD2_TYPE.Items"), resources.GetString("SD2_TYPE.Items1"), resources.GetString("SD2_TYPE.Items2"), resources.GetString("SD2_TYPE.Items3"), resources.GetString("SD2_TYPE.Items4"), resources.GetString("SD2_TYPE.Items5"), resources.GetString("SD2_TYPE.Items6"), resources.GetString("SD2_TYPE.Items7"), resources.GetString("SD2_TYPE.Items8"), resources.GetString("SD2_TYPE.Items9"), resources.GetString("SD2_TYPE.Items10"), resources.GetString("SD2_TYPE.Items11"), resources.GetString("SD2_TYPE.Items12"), resources.GetString("SD2_TYPE.Items13"), resources.GetString("SD2_TYPE.Items14"), resources.GetString("SD2_TYPE.Items15")})
        resources.ApplyResources(Me.SD2_TYPE, "SD2_TYPE")
        Me.SD2_TYPE.Name = "SD2_TYPE"
        Me.SD2_TYPE.Tag = "CMBPARAM#NUM#1091#2"
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        Me.Label46.Tag = "9"
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        Me.Label50.Tag = "8"
        Me.SD2_DLOC.FormattingEnabled = True
        Me.SD2_DLOC.Items.AddRange(New Object() {resources.GetString("SD2_DLOC.Items"), resources.GetString("SD2_DLOC.Items1")})
        resources.ApplyResources(Me.SD2_DLOC, "SD2_DLOC")
        Me.SD2_DLOC.Name = "SD2_DLOC"
        Me.SD2_DLOC.Tag = "CMBPARAM#NUM#1098#7"
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        Me.Label51.Tag = "4"
        Me.SD2_TRIP.FormattingEnabled = True
        Me.SD2_TRIP.Items.AddRange(New Object() {resources.GetString("SD2_TRIP.Items"), resources.GetString("SD2_TRIP.Items1"), resources.GetString("SD2_TRIP.Items2"), resources.GetString("SD2_TRIP.Items3")})
        resources.ApplyResources(Me.SD2_TRIP, "SD2_TRIP")
        Me.SD2_TRIP.Name = "SD2_TRIP"
        Me.SD2_TRIP.Tag = "CMBPARAM#NUM#1093#4"
        resources.ApplyResources(Me.SD2_VL, "SD2_VL")
        Me.SD2_VL.Name = "SD2_VL"
        Me.SD2_VL.Tag = "TXTPARAM#2NUM#1089#1#0##DP"
        resources.ApplyResources(Me.SD2_HOLD, "SD2_HOLD")
        Me.SD2_HOLD.Name = "SD2_HOLD"
        Me.SD2_HOLD.Tag = "TXTPARAM#NUM#1099#8#0##D1"
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        Me.Label52.Tag = "3"
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.Name = "Label54"
        Me.Label54.Tag = "7"
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.Name = "Label56"
        Me.Label56.Tag = "2"
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.Name = "Label57"
        Me.Label57.Tag = "1"
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.Name = "Label58"
        Me.Label58.Tag = "6"
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        Me.Label59.Tag = "5"
        Me.PanelFBETHERNETIP.Controls.Add(Me.Label208)
        Me.PanelFBETHERNETIP.Controls.Add(Me.FIX_Label204)
        Me.PanelFBETHERNETIP.Controls.Add(Me.ETHERNETIP_ACTIVE)
        Me.PanelFBETHERNETIP.Controls.Add(Me.Label210)
        Me.PanelFBETHERNETIP.Controls.Add(Me.Label211)
        Me.PanelFBETHERNETIP.Controls.Add(Me.ETHERNETIP_MASK4)
        Me.PanelFBETHERNETIP.Controls.Add(Me.ETHERNETIP_MASK3)
        Me.PanelFBETHERNETIP.Controls.Add(Me.Label212)
        Me.PanelFBETHERNETIP.Controls.Add(Me.ETHERNETIP_MASK2)
        Me.PanelFBETHERNETIP.Controls.Add(Me.ETHERNETIP_MASK1)
        Me.PanelFBETHERNETIP.Controls.Add(Me.Label209)
        Me.PanelFBETHERNETIP.Controls.Add(Me.FIX_Label208)
        Me.PanelFBETHERNETIP.Controls.Add(Me.Label207)
        Me.PanelFBETHERNETIP.Controls.Add(Me.Label206)
        Me.PanelFBETHERNETIP.Controls.Add(Me.ETHERNETIP_IP4)
        Me.PanelFBETHERNETIP.Controls.Add(Me.ETHERNETIP_IP3)
        Me.PanelFBETHERNETIP.Controls.Add(Me.Label204)
        Me.PanelFBETHERNETIP.Controls.Add(Me.ETHERNETIP_IP2)
        Me.PanelFBETHERNETIP.Controls.Add(Me.ETHERNETIP_IP1)
        Me.PanelFBETHERNETIP.Controls.Add(Me.Label202)
        Me.PanelFBETHERNETIP.Controls.Add(Me.FIX_Label203)
        resources.ApplyResources(Me.PanelFBETHERNETIP, "PanelFBETHERNETIP")
        Me.PanelFBETHERNETIP.Name = "PanelFBETHERNETIP"
        resources.ApplyResources(Me.Label208, "Label208")
        Me.Label208.BackColor = System.Drawing.Color.Transparent
        Me.Label208.Name = "Label208"
        Me.Label208.Tag = "E#1"
        resources.ApplyResources(Me.FIX_Label204, "FIX_Label204")
        Me.FIX_Label204.Name = "FIX_Label204"
        Me.FIX_Label204.Tag = "1"
        Me.ETHERNETIP_ACTIVE.FormattingEnabled = True
        Me.ETHERNETIP_ACTIVE.Items.AddRange(New Object() {resources.GetString("ETHERNETIP_ACTIVE.Items"), resources.GetString("ETHERNETIP_ACTIVE.Items1")})
        resources.ApplyResources(Me.ETHERNETIP_ACTIVE, "ETHERNETIP_ACTIVE")
        Me.ETHERNETIP_ACTIVE.Name = "ETHERNETIP_ACTIVE"
        Me.ETHERNETIP_ACTIVE.Tag = "CMBPARAM#NUM#3027#1#0"
        resources.ApplyResources(Me.Label210, "Label210")
        Me.Label210.Name = "Label210"
        Me.Label210.Tag = ""
        resources.ApplyResources(Me.Label211, "Label211")
        Me.Label211.Name = "Label211"
        Me.Label211.Tag = ""
        resources.ApplyResources(Me.ETHERNETIP_MASK4, "ETHERNETIP_MASK4")
        Me.ETHERNETIP_MASK4.Name = "ETHERNETIP_MASK4"
        Me.ETHERNETIP_MASK4.Tag = "TXTPARAM2#NUM#3026##0"
        resources.ApplyResources(Me.ETHERNETIP_MASK3, "ETHERNETIP_MASK3")
        Me.ETHERNETIP_MASK3.Name = "ETHERNETIP_MASK3"
        Me.ETHERNETIP_MASK3.Tag = "TXTPARAM2#NUM#3025##0"
        resources.ApplyResources(Me.Label212, "Label212")
        Me.Label212.Name = "Label212"
        Me.Label212.Tag = ""
        resources.ApplyResources(Me.ETHERNETIP_MASK2, "ETHERNETIP_MASK2")
        Me.ETHERNETIP_MASK2.Name = "ETHERNETIP_MASK2"
        Me.ETHERNETIP_MASK2.Tag = "TXTPARAM2#NUM#3024##0"
        resources.ApplyResources(Me.ETHERNETIP_MASK1, "ETHERNETIP_MASK1")
        Me.ETHERNETIP_MASK1.Name = "ETHERNETIP_MASK1"
        Me.ETHERNETIP_MASK1.Tag = "TXTPARAM2#NUM#3023##0"
        resources.ApplyResources(Me.Label209, "Label209")
        Me.Label209.BackColor = System.Drawing.Color.Transparent
        Me.Label209.Name = "Label209"
        Me.Label209.Tag = "E#3"
        resources.ApplyResources(Me.FIX_Label208, "FIX_Label208")
        Me.FIX_Label208.Name = "FIX_Label208"
        Me.FIX_Label208.Tag = "3"
        resources.ApplyResources(Me.Label207, "Label207")
        Me.Label207.Name = "Label207"
        Me.Label207.Tag = ""
        resources.ApplyResources(Me.Label206, "Label206")
        Me.Label206.Name = "Label206"
        Me.Label206.Tag = ""
        resources.ApplyResources(Me.ETHERNETIP_IP4, "ETHERNETIP_IP4")
        Me.ETHERNETIP_IP4.Name = "ETHERNETIP_IP4"
        Me.ETHERNETIP_IP4.Tag = "TXTPARAM2#NUM#3022##0"
        resources.ApplyResources(Me.ETHERNETIP_IP3, "ETHERNETIP_IP3")
        Me.ETHERNETIP_IP3.Name = "ETHERNETIP_IP3"
        Me.ETHERNETIP_IP3.Tag = "TXTPARAM2#NUM#3021##0"
        resources.ApplyResources(Me.Label204, "Label204")
        Me.Label204.Name = "Label204"
        Me.Label204.Tag = ""
        resources.ApplyResources(Me.ETHERNETIP_IP2, "ETHERNETIP_IP2")
        Me.ETHERNETIP_IP2.Name = "ETHERNETIP_IP2"
        Me.ETHERNETIP_IP2.Tag = "TXTPARAM2#NUM#3020##0"
        resources.ApplyResources(Me.ETHERNETIP_IP1, "ETHERNETIP_IP1")
        Me.ETHERNETIP_IP1.Name = "ETHERNETIP_IP1"
        Me.ETHERNETIP_IP1.Tag = "TXTPARAM2#NUM#3019##1"
        resources.ApplyResources(Me.Label202, "Label202")
        Me.Label202.BackColor = System.Drawing.Color.Transparent
        Me.Label202.Name = "Label202"
        Me.Label202.Tag = "E#2"
        resources.ApplyResources(Me.FIX_Label203, "FIX_Label203")
        Me.FIX_Label203.Name = "FIX_Label203"
        Me.FIX_Label203.Tag = "2"
        Me.PanelCAL2.Controls.Add(Me.butCalibrarCeroNumerica)
        Me.PanelCAL2.Controls.Add(Me.butCalibrar)
        Me.PanelCAL2.Controls.Add(Me.Label156)
        Me.PanelCAL2.Controls.Add(Me.Label161)
        Me.PanelCAL2.Controls.Add(Me.Label163)
        Me.PanelCAL2.Controls.Add(Me.Label164)
        Me.PanelCAL2.Controls.Add(Me.CAL1_DEADLOAD)
        Me.PanelCAL2.Controls.Add(Me.Label79)
        Me.PanelCAL2.Controls.Add(Me.CAL1_LSN)
        Me.PanelCAL2.Controls.Add(Me.Label80)
        Me.PanelCAL2.Controls.Add(Me.CAL1_LNO)
        Me.PanelCAL2.Controls.Add(Me.Label81)
        Me.PanelCAL2.Controls.Add(Me.CAL1_LCAP)
        Me.PanelCAL2.Controls.Add(Me.Label82)
        resources.ApplyResources(Me.PanelCAL2, "PanelCAL2")
        Me.PanelCAL2.Name = "PanelCAL2"
        Me.butCalibrarCeroNumerica.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butCalibrarCeroNumerica, "butCalibrarCeroNumerica")
        Me.butCalibrarCeroNumerica.Name = "butCalibrarCeroNumerica"
        Me.butCalibrarCeroNumerica.UseVisualStyleBackColor = False
        Me.butCalibrar.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butCalibrar, "butCalibrar")
        Me.butCalibrar.Name = "butCalibrar"
        Me.butCalibrar.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.Label156, "Label156")
        Me.Label156.BackColor = System.Drawing.Color.Transparent
        Me.Label156.Name = "Label156"
        Me.Label156.Tag = "E#4"
        resources.ApplyResources(Me.Label161, "Label161")
        Me.Label161.BackColor = System.Drawing.Color.Transparent
        Me.Label161.Name = "Label161"
        Me.Label161.Tag = "E#2"
        resources.ApplyResources(Me.Label163, "Label163")
        Me.Label163.BackColor = System.Drawing.Color.Transparent
        Me.Label163.Name = "Label163"
        Me.Label163.Tag = "E#3"
        resources.ApplyResources(Me.Label164, "Label164")
        Me.Label164.BackColor = System.Drawing.Color.Transparent
        Me.Label164.Name = "Label164"
        Me.Label164.Tag = "E#1"
        resources.ApplyResources(Me.CAL1_DEADLOAD, "CAL1_DEADLOAD")
        Me.CAL1_DEADLOAD.Name = "CAL1_DEADLOAD"
        Me.CAL1_DEADLOAD.Tag = "TXTPARAM#2NUM#1263#4#0##DP"
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.Name = "Label79"
        Me.Label79.Tag = "4"
        resources.ApplyResources(Me.CAL1_LSN, "CAL1_LSN")
        Me.CAL1_LSN.Name = "CAL1_LSN"
        Me.CAL1_LSN.Tag = "TXTPARAM#NUM#1262#3#20000##D4"
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.Name = "Label80"
        Me.Label80.Tag = "3"
        resources.ApplyResources(Me.CAL1_LNO, "CAL1_LNO")
        Me.CAL1_LNO.Name = "CAL1_LNO"
        Me.CAL1_LNO.Tag = "TXTPARAM#NUM#1261#2#1"
        resources.ApplyResources(Me.Label81, "Label81")
        Me.Label81.Name = "Label81"
        Me.Label81.Tag = "2"
        resources.ApplyResources(Me.CAL1_LCAP, "CAL1_LCAP")
        Me.CAL1_LCAP.Name = "CAL1_LCAP"
        Me.CAL1_LCAP.Tag = "TXTPARAM#2NUM#1259#1#6000##DP"
        resources.ApplyResources(Me.Label82, "Label82")
        Me.Label82.Name = "Label82"
        Me.Label82.Tag = "1"
        Me.PanelFB.Controls.Add(Me.Label194)
        resources.ApplyResources(Me.PanelFB, "PanelFB")
        Me.PanelFB.Name = "PanelFB"
        resources.ApplyResources(Me.Label194, "Label194")
        Me.Label194.Name = "Label194"
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Name = "Panel1"
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.MidnightBlue
        Me.Panel2.Controls.Add(Me.butReconectar)
        Me.Panel2.Controls.Add(Me.butTestOnline)
        Me.Panel2.Controls.Add(Me.butDesconectar)
        Me.Panel2.Controls.Add(Me.lStatus)
        Me.Panel2.Controls.Add(Me.lCalCounter)
        Me.Panel2.Controls.Add(Me.butPrecinto)
        Me.Panel2.Controls.Add(Me.butRemoteSearch)
        Me.Panel2.Controls.Add(Me.lblPROTECTED)
        Me.Panel2.Controls.Add(Me.lblUNPROTECTED)
        Me.Panel2.Controls.Add(Me.SmrnControl1)
        Me.Panel2.Controls.Add(Me.lOptUpload)
        Me.Panel2.Controls.Add(Me.butModBus)
        Me.Panel2.Controls.Add(Me.lInfo)
        Me.Panel2.Controls.Add(Me.picConexion)
        Me.Panel2.Controls.Add(Me.butUpload)
        Me.Panel2.Controls.Add(Me.lSNR)
        Me.Panel2.Controls.Add(Me.lVER)
        Me.Panel2.Controls.Add(Me.butLeer)
        Me.Panel2.Controls.Add(Me.PanelLeds)
        Me.Panel2.Controls.Add(Me.PanelDisplay)
        Me.Panel2.Controls.Add(Me.cmbOptUpload)
        Me.Panel2.Name = "Panel2"
        Me.butReconectar.BackColor = System.Drawing.Color.Lavender
        resources.ApplyResources(Me.butReconectar, "butReconectar")
        Me.butReconectar.Name = "butReconectar"
        Me.butReconectar.UseVisualStyleBackColor = False
        Me.butTestOnline.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.butTestOnline, "butTestOnline")
        Me.butTestOnline.Name = "butTestOnline"
        Me.butTestOnline.UseVisualStyleBackColor = False
        Me.butDesconectar.BackColor = System.Drawing.Color.AliceBlue
        resources.ApplyResources(Me.butDesconectar, "butDesconectar")
        Me.butDesconectar.Name = "butDesconectar"
        Me.butDesconectar.UseVisualStyleBackColor = False
        Me.lStatus.AutoEllipsis = True
        Me.lStatus.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lStatus, "lStatus")
        Me.lStatus.Name = "lStatus"
        resources.ApplyResources(Me.lCalCounter, "lCalCounter")
        Me.lCalCounter.ForeColor = System.Drawing.Color.White
        Me.lCalCounter.Name = "lCalCounter"
        Me.butPrecinto.BackColor = System.Drawing.Color.LemonChiffon
        resources.ApplyResources(Me.butPrecinto, "butPrecinto")
        Me.butPrecinto.Name = "butPrecinto"
        Me.butPrecinto.UseVisualStyleBackColor = False
        Me.butRemoteSearch.BackColor = System.Drawing.Color.Lavender
        Me.butRemoteSearch.Image = My.Resources.Resources.Natural_User_Interface_2_40___Med1
        resources.ApplyResources(Me.butRemoteSearch, "butRemoteSearch")
        Me.butRemoteSearch.Name = "butRemoteSearch"
        Me.butRemoteSearch.UseVisualStyleBackColor = False
        Me.lblPROTECTED.BackColor = System.Drawing.Color.OrangeRed
        Me.lblPROTECTED.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblPROTECTED, "lblPROTECTED")
        Me.lblPROTECTED.Name = "lblPROTECTED"
        Me.lblUNPROTECTED.BackColor = System.Drawing.Color.Lime
        Me.lblUNPROTECTED.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblUNPROTECTED, "lblUNPROTECTED")
        Me.lblUNPROTECTED.Name = "lblUNPROTECTED"
        Me.SmrnControl1.BackColor = System.Drawing.SystemColors.WindowFrame
        Me.SmrnControl1.CommPort = CType(1, UShort)
        Me.SmrnControl1.DTRControl = SMRN.SMRNControl.DTR_CTRL.DTR_LOW
        Me.SmrnControl1.FloatingPointFormat = SMRN.SMRNControl.FLFMT.FLFMT_MSB_FIRST
        Me.SmrnControl1.LEDEnable = True
        resources.ApplyResources(Me.SmrnControl1, "SmrnControl1")
        Me.SmrnControl1.Name = "SmrnControl1"
        Me.SmrnControl1.PortOpen = False
        Me.SmrnControl1.RcvTimeout = CType(300, UShort)
        Me.SmrnControl1.RTSControl = SMRN.SMRNControl.RTS_CTRL.RTS_LOW
        Me.SmrnControl1.Settings = "38400,N,8,1"
        Me.SmrnControl1.ToolTipsActive = True
        Me.SmrnControl1.XmtDelay = CType(0, UShort)
        Me.SmrnControl1.XmtTimeout = CType(500, UShort)
        resources.ApplyResources(Me.lOptUpload, "lOptUpload")
        Me.lOptUpload.ForeColor = System.Drawing.Color.White
        Me.lOptUpload.Name = "lOptUpload"
        Me.butModBus.BackColor = System.Drawing.Color.AliceBlue
        resources.ApplyResources(Me.butModBus, "butModBus")
        Me.butModBus.Name = "butModBus"
        Me.butModBus.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.lInfo, "lInfo")
        Me.lInfo.ForeColor = System.Drawing.Color.White
        Me.lInfo.Name = "lInfo"
        Me.picConexion.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.picConexion, "picConexion")
        Me.picConexion.Name = "picConexion"
        Me.picConexion.TabStop = False
        Me.butUpload.BackColor = System.Drawing.Color.AliceBlue
        resources.ApplyResources(Me.butUpload, "butUpload")
        Me.butUpload.Name = "butUpload"
        Me.butUpload.UseVisualStyleBackColor = False
        resources.ApplyResources(Me.lSNR, "lSNR")
        Me.lSNR.ForeColor = System.Drawing.Color.White
        Me.lSNR.Name = "lSNR"
        resources.ApplyResources(Me.lVER, "lVER")
        Me.lVER.ForeColor = System.Drawing.Color.White
        Me.lVER.Name = "lVER"
        Me.butLeer.BackColor = System.Drawing.Color.AliceBlue
        resources.ApplyResources(Me.butLeer, "butLeer")
        Me.butLeer.Name = "butLeer"
        Me.butLeer.UseVisualStyleBackColor = False
        Me.PanelLeds.Controls.Add(Me.Ledtxt4)
        Me.PanelLeds.Controls.Add(Me.Ledtxt3)
        Me.PanelLeds.Controls.Add(Me.Ledtxt2)
        Me.PanelLeds.Controls.Add(Me.Ledtxt1)
        Me.PanelLeds.Controls.Add(Me.LedPT)
        Me.PanelLeds.Controls.Add(Me.LedNET)
        Me.PanelLeds.Controls.Add(Me.LedZero)
        Me.PanelLeds.Controls.Add(Me.LedEstable)
        resources.ApplyResources(Me.PanelLeds, "PanelLeds")
        Me.PanelLeds.Name = "PanelLeds"
        Me.Ledtxt4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Ledtxt4, "Ledtxt4")
        Me.Ledtxt4.Name = "Ledtxt4"
        Me.Ledtxt4.TabStop = False
        Me.Ledtxt3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Ledtxt3, "Ledtxt3")
        Me.Ledtxt3.Name = "Ledtxt3"
        Me.Ledtxt3.TabStop = False
        Me.Ledtxt2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Ledtxt2, "Ledtxt2")
        Me.Ledtxt2.Name = "Ledtxt2"
        Me.Ledtxt2.TabStop = False
        Me.Ledtxt1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Ledtxt1, "Ledtxt1")
        Me.Ledtxt1.Name = "Ledtxt1"
        Me.Ledtxt1.TabStop = False
        Me.LedPT.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LedPT, "LedPT")
        Me.LedPT.Name = "LedPT"
        Me.LedPT.TabStop = False
        Me.LedNET.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LedNET, "LedNET")
        Me.LedNET.Name = "LedNET"
        Me.LedNET.TabStop = False
        Me.LedZero.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LedZero, "LedZero")
        Me.LedZero.Name = "LedZero"
        Me.LedZero.TabStop = False
        Me.LedEstable.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LedEstable, "LedEstable")
        Me.LedEstable.Name = "LedEstable"
        Me.LedEstable.TabStop = False
        Me.PanelDisplay.BackColor = System.Drawing.Color.Black
        Me.PanelDisplay.Controls.Add(Me.Display7Seg6)
        Me.PanelDisplay.Controls.Add(Me.Display7Seg5)
        Me.PanelDisplay.Controls.Add(Me.Display7Seg4)
        Me.PanelDisplay.Controls.Add(Me.Display7Seg3)
        Me.PanelDisplay.Controls.Add(Me.Display7Seg2)
        Me.PanelDisplay.Controls.Add(Me.Display7Seg1)
        resources.ApplyResources(Me.PanelDisplay, "PanelDisplay")
        Me.PanelDisplay.Name = "PanelDisplay"
        Me.Display7Seg6.BackColor = System.Drawing.Color.Black
        Me.Display7Seg6.ColorBackground = System.Drawing.Color.Empty
        Me.Display7Seg6.ColorDark = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.Display7Seg6.ColorLight = System.Drawing.Color.Red
        Me.Display7Seg6.CustomPattern = 0
        Me.Display7Seg6.DecimalOn = False
        Me.Display7Seg6.DecimalShow = True
        Me.Display7Seg6.ElementWidth = 10
        resources.ApplyResources(Me.Display7Seg6, "Display7Seg6")
        Me.Display7Seg6.ItalicFactor = -0.09!
        Me.Display7Seg6.Name = "Display7Seg6"
        Me.Display7Seg6.Value = ""
        Me.Display7Seg5.BackColor = System.Drawing.Color.Black
        Me.Display7Seg5.ColorBackground = System.Drawing.Color.Empty
        Me.Display7Seg5.ColorDark = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.Display7Seg5.ColorLight = System.Drawing.Color.Red
        Me.Display7Seg5.CustomPattern = 0
        Me.Display7Seg5.DecimalOn = False
        Me.Display7Seg5.DecimalShow = True
        Me.Display7Seg5.ElementWidth = 10
        resources.ApplyResources(Me.Display7Seg5, "Display7Seg5")
        Me.Display7Seg5.ItalicFactor = -0.09!
        Me.Display7Seg5.Name = "Display7Seg5"
        Me.Display7Seg5.Value = ""
        Me.Display7Seg4.BackColor = System.Drawing.Color.Black
        Me.Display7Seg4.ColorBackground = System.Drawing.Color.Empty
        Me.Display7Seg4.ColorDark = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.Display7Seg4.ColorLight = System.Drawing.Color.Red
        Me.Display7Seg4.CustomPattern = 0
        Me.Display7Seg4.DecimalOn = False
        Me.Display7Seg4.DecimalShow = True
        Me.Display7Seg4.ElementWidth = 10
        resources.ApplyResources(Me.Display7Seg4, "Display7Seg4")
        Me.Display7Seg4.ItalicFactor = -0.09!
        Me.Display7Seg4.Name = "Display7Seg4"
        Me.Display7Seg4.Value = ""
        Me.Display7Seg3.BackColor = System.Drawing.Color.Black
        Me.Display7Seg3.ColorBackground = System.Drawing.Color.Empty
        Me.Display7Seg3.ColorDark = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.Display7Seg3.ColorLight = System.Drawing.Color.Red
        Me.Display7Seg3.CustomPattern = 0
        Me.Display7Seg3.DecimalOn = False
        Me.Display7Seg3.DecimalShow = True
        Me.Display7Seg3.ElementWidth = 10
        resources.ApplyResources(Me.Display7Seg3, "Display7Seg3")
        Me.Display7Seg3.ItalicFactor = -0.09!
        Me.Display7Seg3.Name = "Display7Seg3"
        Me.Display7Seg3.Value = ""
        Me.Display7Seg2.BackColor = System.Drawing.Color.Black
        Me.Display7Seg2.ColorBackground = System.Drawing.Color.Empty
        Me.Display7Seg2.ColorDark = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.Display7Seg2.ColorLight = System.Drawing.Color.Red
        Me.Display7Seg2.CustomPattern = 0
        Me.Display7Seg2.DecimalOn = False
        Me.Display7Seg2.DecimalShow = True
        Me.Display7Seg2.ElementWidth = 10
        resources.ApplyResources(Me.Display7Seg2, "Display7Seg2")
        Me.Display7Seg2.ItalicFactor = -0.09!
        Me.Display7Seg2.Name = "Display7Seg2"
        Me.Display7Seg2.Value = Nothing
        Me.Display7Seg1.BackColor = System.Drawing.Color.Black
        Me.Display7Seg1.ColorBackground = System.Drawing.Color.Empty
        Me.Display7Seg1.ColorDark = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.Display7Seg1.ColorLight = System.Drawing.Color.Red
        Me.Display7Seg1.CustomPattern = 0
        Me.Display7Seg1.DecimalOn = False
        Me.Display7Seg1.DecimalShow = True
        Me.Display7Seg1.ElementWidth = 10
        resources.ApplyResources(Me.Display7Seg1, "Display7Seg1")
        Me.Display7Seg1.ItalicFactor = -0.09!
        Me.Display7Seg1.Name = "Display7Seg1"
        Me.Display7Seg1.Value = Nothing
        Me.cmbOptUpload.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOptUpload.FormattingEnabled = True
        Me.cmbOptUpload.Items.AddRange(New Object() {resources.GetString("cmbOptUpload.Items"), resources.GetString("cmbOptUpload.Items1")})
        resources.ApplyResources(Me.cmbOptUpload, "cmbOptUpload")
        Me.cmbOptUpload.Name = "cmbOptUpload"
        Me.MenuStrip1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem, Me.ToolStripMenuItem1, Me.ToolStripMenuItem3, Me.AyudaToolStripMenuItem1})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripMenuItem, Me.AbrirToolStripMenuItem, Me.toolStripSeparator3, Me.GuardarToolStripMenuItem, Me.GuardarcomoToolStripMenuItem, Me.toolStripSeparator4, Me.ImprimirToolStripMenuItem, Me.toolStripSeparator5, Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        resources.ApplyResources(Me.ArchivoToolStripMenuItem, "ArchivoToolStripMenuItem")
        resources.ApplyResources(Me.NuevoToolStripMenuItem, "NuevoToolStripMenuItem")
        Me.NuevoToolStripMenuItem.Name = "NuevoToolStripMenuItem"
        resources.ApplyResources(Me.AbrirToolStripMenuItem, "AbrirToolStripMenuItem")
        Me.AbrirToolStripMenuItem.Name = "AbrirToolStripMenuItem"
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        resources.ApplyResources(Me.toolStripSeparator3, "toolStripSeparator3")
        resources.ApplyResources(Me.GuardarToolStripMenuItem, "GuardarToolStripMenuItem")
        Me.GuardarToolStripMenuItem.Name = "GuardarToolStripMenuItem"
        Me.GuardarcomoToolStripMenuItem.Name = "GuardarcomoToolStripMenuItem"
        resources.ApplyResources(Me.GuardarcomoToolStripMenuItem, "GuardarcomoToolStripMenuItem")
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        resources.ApplyResources(Me.toolStripSeparator4, "toolStripSeparator4")
        resources.ApplyResources(Me.ImprimirToolStripMenuItem, "ImprimirToolStripMenuItem")
        Me.ImprimirToolStripMenuItem.Name = "ImprimirToolStripMenuItem"
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        resources.ApplyResources(Me.toolStripSeparator5, "toolStripSeparator5")
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        resources.ApplyResources(Me.SalirToolStripMenuItem, "SalirToolStripMenuItem")
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ColumnasToolStripMenuItem4})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7})
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        Me.ToolStripMenuItem5.Checked = True
        Me.ToolStripMenuItem5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(Me.ToolStripMenuItem5, "ToolStripMenuItem5")
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        resources.ApplyResources(Me.ToolStripMenuItem6, "ToolStripMenuItem6")
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        resources.ApplyResources(Me.ToolStripMenuItem7, "ToolStripMenuItem7")
        Me.ColumnasToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColumnasToolStripMenuItem5, Me.ColumnasToolStripMenuItem6, Me.ColumnasToolStripMenuItem7})
        Me.ColumnasToolStripMenuItem4.Name = "ColumnasToolStripMenuItem4"
        resources.ApplyResources(Me.ColumnasToolStripMenuItem4, "ColumnasToolStripMenuItem4")
        Me.ColumnasToolStripMenuItem5.Checked = True
        Me.ColumnasToolStripMenuItem5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ColumnasToolStripMenuItem5.Name = "ColumnasToolStripMenuItem5"
        resources.ApplyResources(Me.ColumnasToolStripMenuItem5, "ColumnasToolStripMenuItem5")
        Me.ColumnasToolStripMenuItem6.Name = "ColumnasToolStripMenuItem6"
        resources.ApplyResources(Me.ColumnasToolStripMenuItem6, "ColumnasToolStripMenuItem6")
        Me.ColumnasToolStripMenuItem7.Name = "ColumnasToolStripMenuItem7"
        resources.ApplyResources(Me.ColumnasToolStripMenuItem7, "ColumnasToolStripMenuItem7")
        Me.AyudaToolStripMenuItem1.Name = "AyudaToolStripMenuItem1"
        resources.ApplyResources(Me.AyudaToolStripMenuItem1, "AyudaToolStripMenuItem1")
        Me.SerieToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuPuertos})
        Me.SerieToolStripMenuItem.Name = "SerieToolStripMenuItem"
        resources.ApplyResources(Me.SerieToolStripMenuItem, "SerieToolStripMenuItem")
        Me.MenuPuertos.Name = "MenuPuertos"
        resources.ApplyResources(Me.MenuPuertos, "MenuPuertos")
        Me.OpcionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IdiomaToolStripMenuItem, Me.ColumnasToolStripMenuItem})
        Me.OpcionesToolStripMenuItem.Name = "OpcionesToolStripMenuItem"
        resources.ApplyResources(Me.OpcionesToolStripMenuItem, "OpcionesToolStripMenuItem")
        Me.IdiomaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EspañolToolStripMenuItem, Me.InglésToolStripMenuItem, Me.CatalánToolStripMenuItem})
        Me.IdiomaToolStripMenuItem.Name = "IdiomaToolStripMenuItem"
        resources.ApplyResources(Me.IdiomaToolStripMenuItem, "IdiomaToolStripMenuItem")
        Me.EspañolToolStripMenuItem.Checked = True
        Me.EspañolToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EspañolToolStripMenuItem.Name = "EspañolToolStripMenuItem"
        resources.ApplyResources(Me.EspañolToolStripMenuItem, "EspañolToolStripMenuItem")
        Me.InglésToolStripMenuItem.Name = "InglésToolStripMenuItem"
        resources.ApplyResources(Me.InglésToolStripMenuItem, "InglésToolStripMenuItem")
        Me.CatalánToolStripMenuItem.Name = "CatalánToolStripMenuItem"
        resources.ApplyResources(Me.CatalánToolStripMenuItem, "CatalánToolStripMenuItem")
        Me.ColumnasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColumnasToolStripMenuItem1, Me.ColumnasToolStripMenuItem2, Me.ColumnasToolStripMenuItem3})
        Me.ColumnasToolStripMenuItem.Name = "ColumnasToolStripMenuItem"
        resources.ApplyResources(Me.ColumnasToolStripMenuItem, "ColumnasToolStripMenuItem")
        Me.ColumnasToolStripMenuItem1.Checked = True
        Me.ColumnasToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ColumnasToolStripMenuItem1.Name = "ColumnasToolStripMenuItem1"
        resources.ApplyResources(Me.ColumnasToolStripMenuItem1, "ColumnasToolStripMenuItem1")
        Me.ColumnasToolStripMenuItem2.Name = "ColumnasToolStripMenuItem2"
        resources.ApplyResources(Me.ColumnasToolStripMenuItem2, "ColumnasToolStripMenuItem2")
        Me.ColumnasToolStripMenuItem3.Name = "ColumnasToolStripMenuItem3"
        resources.ApplyResources(Me.ColumnasToolStripMenuItem3, "ColumnasToolStripMenuItem3")
        Me.AyudaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerAyudaToolStripMenuItem, Me.AcercaDeToolStripMenuItem})
        Me.AyudaToolStripMenuItem.Name = "AyudaToolStripMenuItem"
        resources.ApplyResources(Me.AyudaToolStripMenuItem, "AyudaToolStripMenuItem")
        Me.VerAyudaToolStripMenuItem.Name = "VerAyudaToolStripMenuItem"
        resources.ApplyResources(Me.VerAyudaToolStripMenuItem, "VerAyudaToolStripMenuItem")
        Me.AcercaDeToolStripMenuItem.Name = "AcercaDeToolStripMenuItem"
        resources.ApplyResources(Me.AcercaDeToolStripMenuItem, "AcercaDeToolStripMenuItem")
        Me.OpenFile.FileName = "OpenFileDialog1"
        Me.TimerDisplay.Interval = IntervaloTimerEquipo
        Me.ArchivoToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripMenuItem1, Me.AbrirToolStripMenuItem1, Me.toolStripSeparator, Me.GuardarToolStripMenuItem1, Me.GuardarcomoToolStripMenuItem1, Me.toolStripSeparator1, Me.ImprimirToolStripMenuItem1, Me.toolStripSeparator2, Me.SalirToolStripMenuItem1})
        Me.ArchivoToolStripMenuItem1.Name = "ArchivoToolStripMenuItem1"
        resources.ApplyResources(Me.ArchivoToolStripMenuItem1, "ArchivoToolStripMenuItem1")
        resources.ApplyResources(Me.NuevoToolStripMenuItem1, "NuevoToolStripMenuItem1")
        Me.NuevoToolStripMenuItem1.Name = "NuevoToolStripMenuItem1"
        resources.ApplyResources(Me.AbrirToolStripMenuItem1, "AbrirToolStripMenuItem1")
        Me.AbrirToolStripMenuItem1.Name = "AbrirToolStripMenuItem1"
        Me.toolStripSeparator.Name = "toolStripSeparator"
        resources.ApplyResources(Me.toolStripSeparator, "toolStripSeparator")
        resources.ApplyResources(Me.GuardarToolStripMenuItem1, "GuardarToolStripMenuItem1")
        Me.GuardarToolStripMenuItem1.Name = "GuardarToolStripMenuItem1"
        Me.GuardarcomoToolStripMenuItem1.Name = "GuardarcomoToolStripMenuItem1"
        resources.ApplyResources(Me.GuardarcomoToolStripMenuItem1, "GuardarcomoToolStripMenuItem1")
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        resources.ApplyResources(Me.toolStripSeparator1, "toolStripSeparator1")
        resources.ApplyResources(Me.ImprimirToolStripMenuItem1, "ImprimirToolStripMenuItem1")
        Me.ImprimirToolStripMenuItem1.Name = "ImprimirToolStripMenuItem1"
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        resources.ApplyResources(Me.toolStripSeparator2, "toolStripSeparator2")
        Me.SalirToolStripMenuItem1.Name = "SalirToolStripMenuItem1"
        resources.ApplyResources(Me.SalirToolStripMenuItem1, "SalirToolStripMenuItem1")
        Me.PrintDialog1.UseEXDialog = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmPrincipal"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.grpDatos.ResumeLayout(False)
        Me.PanelAPPLI.ResumeLayout(False)
        Me.PanelAPPLI.PerformLayout()
        Me.PanelAPPLI_FILL.ResumeLayout(False)
        Me.PanelAPPLI_FILL.PerformLayout()
        Me.APPLIFILL_TABS.ResumeLayout(False)
        Me.TabSTART.ResumeLayout(False)
        Me.TabSTART.PerformLayout()
        Me.TabPROC.ResumeLayout(False)
        Me.TabPROC.PerformLayout()
        Me.TabEND.ResumeLayout(False)
        Me.TabEND.PerformLayout()
        Me.TabDSRELAYS.ResumeLayout(False)
        Me.TabDSRELAYS.PerformLayout()
        Me.TabDSINPUTS.ResumeLayout(False)
        Me.TabDSINPUTS.PerformLayout()
        Me.PanelAPPLI_CHECK.ResumeLayout(False)
        Me.PanelAPPLI_CHECK.PerformLayout()
        Me.PanelCAL1.ResumeLayout(False)
        Me.PanelCAL1.PerformLayout()
        Me.PanelFBPROFINET.ResumeLayout(False)
        Me.PanelFBPROFINET.PerformLayout()
        Me.PanelSD3.ResumeLayout(False)
        Me.PanelSD3.PerformLayout()
        Me.PanelSD1.ResumeLayout(False)
        Me.PanelSD1.PerformLayout()
        Me.PanelSD4.ResumeLayout(False)
        Me.PanelSD4.PerformLayout()
        Me.PanelDEF.ResumeLayout(False)
        Me.PanelDEF.PerformLayout()
        Me.PanelOPT.ResumeLayout(False)
        Me.PanelOPT.PerformLayout()
        Me.PanelOPT_BLQTEC.ResumeLayout(False)
        Me.PanelOPT_BLQTEC.PerformLayout()
        Me.PanelSA.ResumeLayout(False)
        Me.PanelSA.PerformLayout()
        Me.PanelFBPROFIBUS.ResumeLayout(False)
        Me.PanelFBPROFIBUS.PerformLayout()
        Me.PanelED.ResumeLayout(False)
        Me.PanelED.PerformLayout()
        Me.PanelED1.ResumeLayout(False)
        Me.PanelED1.PerformLayout()
        Me.PanelED2.ResumeLayout(False)
        Me.PanelED2.PerformLayout()
        Me.PanelED3.ResumeLayout(False)
        Me.PanelED3.PerformLayout()
        Me.PanelRS485.ResumeLayout(False)
        Me.PanelRS485.PerformLayout()
        Me.PanelRS232.ResumeLayout(False)
        Me.PanelRS232.PerformLayout()
        Me.PanelSD.ResumeLayout(False)
        Me.PanelSD.PerformLayout()
        Me.PanelSD2.ResumeLayout(False)
        Me.PanelSD2.PerformLayout()
        Me.PanelFBETHERNETIP.ResumeLayout(False)
        Me.PanelFBETHERNETIP.PerformLayout()
        Me.PanelCAL2.ResumeLayout(False)
        Me.PanelCAL2.PerformLayout()
        Me.PanelFB.ResumeLayout(False)
        Me.PanelFB.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.picConexion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelLeds.ResumeLayout(False)
        CType(Me.Ledtxt4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ledtxt3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ledtxt2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ledtxt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LedPT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LedNET, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LedZero, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LedEstable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDisplay.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
