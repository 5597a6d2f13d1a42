<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormONLINE
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormONLINE))
        Me.PanelOnline = New System.Windows.Forms.Panel()
        Me.ckbAlwaysOnTop = New System.Windows.Forms.CheckBox()
        Me.picConexion = New System.Windows.Forms.PictureBox()
        Me.panelBotones = New System.Windows.Forms.Panel()
        Me.picTeclaDoble = New System.Windows.Forms.PictureBox()
        Me.butPRINT = New System.Windows.Forms.PictureBox()
        Me.butFUNC = New System.Windows.Forms.PictureBox()
        Me.butTARAR = New System.Windows.Forms.PictureBox()
        Me.butZERO = New System.Windows.Forms.PictureBox()
        Me.butEXIT = New System.Windows.Forms.PictureBox()
        Me.butDesconectar = New System.Windows.Forms.Button()
        Me.butReturnConfig = New System.Windows.Forms.Button()
        Me.picboxIN3 = New System.Windows.Forms.PictureBox()
        Me.picboxIN2 = New System.Windows.Forms.PictureBox()
        Me.picboxIN1 = New System.Windows.Forms.PictureBox()
        Me.picboxOUT3 = New System.Windows.Forms.PictureBox()
        Me.picboxOUT1 = New System.Windows.Forms.PictureBox()
        Me.picboxOUT2 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lCalCounter = New System.Windows.Forms.Label()
        Me.SmrnControl1 = New SMRN.SMRNControl()
        Me.lSNR = New System.Windows.Forms.Label()
        Me.lVER = New System.Windows.Forms.Label()
        Me.PanelLeds = New System.Windows.Forms.Panel()
        Me.Ledtxt4 = New System.Windows.Forms.PictureBox()
        Me.Ledtxt3 = New System.Windows.Forms.PictureBox()
        Me.Ledtxt2 = New System.Windows.Forms.PictureBox()
        Me.Ledtxt1 = New System.Windows.Forms.PictureBox()
        Me.LedPT = New System.Windows.Forms.PictureBox()
        Me.LedNET = New System.Windows.Forms.PictureBox()
        Me.LedZero = New System.Windows.Forms.PictureBox()
        Me.LedEstable = New System.Windows.Forms.PictureBox()
        Me.PanelDisplay = New System.Windows.Forms.Panel()
        Me.Display7Seg6 = New Display7Seg()
        Me.Display7Seg5 = New Display7Seg()
        Me.Display7Seg4 = New Display7Seg()
        Me.Display7Seg3 = New Display7Seg()
        Me.Display7Seg2 = New Display7Seg()
        Me.Display7Seg1 = New Display7Seg()
        Me.tmrONLINE = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTecla = New System.Windows.Forms.Timer(Me.components)
        Me.picboxOUT4 = New System.Windows.Forms.PictureBox()
        Me.LabelOUT4 = New System.Windows.Forms.Label()
        Me.PanelOnline.SuspendLayout()
        CType(Me.picConexion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelBotones.SuspendLayout()
        CType(Me.picTeclaDoble, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.butPRINT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.butFUNC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.butTARAR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.butZERO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.butEXIT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picboxIN3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picboxIN2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picboxIN1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picboxOUT3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picboxOUT1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picboxOUT2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelLeds.SuspendLayout()
        CType(Me.Ledtxt4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ledtxt3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ledtxt2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ledtxt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LedPT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LedNET, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LedZero, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LedEstable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDisplay.SuspendLayout()
        CType(Me.picboxOUT4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelOnline
        '
        Me.PanelOnline.BackColor = System.Drawing.Color.MidnightBlue
        Me.PanelOnline.Controls.Add(Me.picboxOUT4)
        Me.PanelOnline.Controls.Add(Me.LabelOUT4)
        Me.PanelOnline.Controls.Add(Me.ckbAlwaysOnTop)
        Me.PanelOnline.Controls.Add(Me.picConexion)
        Me.PanelOnline.Controls.Add(Me.panelBotones)
        Me.PanelOnline.Controls.Add(Me.butDesconectar)
        Me.PanelOnline.Controls.Add(Me.butReturnConfig)
        Me.PanelOnline.Controls.Add(Me.picboxIN3)
        Me.PanelOnline.Controls.Add(Me.picboxIN2)
        Me.PanelOnline.Controls.Add(Me.picboxIN1)
        Me.PanelOnline.Controls.Add(Me.picboxOUT3)
        Me.PanelOnline.Controls.Add(Me.picboxOUT1)
        Me.PanelOnline.Controls.Add(Me.picboxOUT2)
        Me.PanelOnline.Controls.Add(Me.Label6)
        Me.PanelOnline.Controls.Add(Me.Label5)
        Me.PanelOnline.Controls.Add(Me.Label4)
        Me.PanelOnline.Controls.Add(Me.Label3)
        Me.PanelOnline.Controls.Add(Me.Label2)
        Me.PanelOnline.Controls.Add(Me.Label1)
        Me.PanelOnline.Controls.Add(Me.lCalCounter)
        Me.PanelOnline.Controls.Add(Me.SmrnControl1)
        Me.PanelOnline.Controls.Add(Me.lSNR)
        Me.PanelOnline.Controls.Add(Me.lVER)
        Me.PanelOnline.Controls.Add(Me.PanelLeds)
        Me.PanelOnline.Controls.Add(Me.PanelDisplay)
        resources.ApplyResources(Me.PanelOnline, "PanelOnline")
        Me.PanelOnline.Name = "PanelOnline"
        '
        'ckbAlwaysOnTop
        '
        resources.ApplyResources(Me.ckbAlwaysOnTop, "ckbAlwaysOnTop")
        Me.ckbAlwaysOnTop.ForeColor = System.Drawing.Color.White
        Me.ckbAlwaysOnTop.Name = "ckbAlwaysOnTop"
        Me.ckbAlwaysOnTop.UseVisualStyleBackColor = True
        '
        'picConexion
        '
        Me.picConexion.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.picConexion, "picConexion")
        Me.picConexion.Name = "picConexion"
        Me.picConexion.TabStop = False
        '
        'panelBotones
        '
        Me.panelBotones.Controls.Add(Me.picTeclaDoble)
        Me.panelBotones.Controls.Add(Me.butPRINT)
        Me.panelBotones.Controls.Add(Me.butFUNC)
        Me.panelBotones.Controls.Add(Me.butTARAR)
        Me.panelBotones.Controls.Add(Me.butZERO)
        Me.panelBotones.Controls.Add(Me.butEXIT)
        resources.ApplyResources(Me.panelBotones, "panelBotones")
        Me.panelBotones.Name = "panelBotones"
        '
        'picTeclaDoble
        '
        Me.picTeclaDoble.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.picTeclaDoble, "picTeclaDoble")
        Me.picTeclaDoble.Name = "picTeclaDoble"
        Me.picTeclaDoble.TabStop = False
        '
        'butPRINT
        '
        Me.butPRINT.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.butPRINT, "butPRINT")
        Me.butPRINT.Image = My.Resources.Resources.butPRINT
        Me.butPRINT.Name = "butPRINT"
        Me.butPRINT.TabStop = False
        '
        'butFUNC
        '
        Me.butFUNC.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.butFUNC, "butFUNC")
        Me.butFUNC.Image = My.Resources.Resources.butFUN
        Me.butFUNC.Name = "butFUNC"
        Me.butFUNC.TabStop = False
        '
        'butTARAR
        '
        Me.butTARAR.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.butTARAR, "butTARAR")
        Me.butTARAR.Image = My.Resources.Resources.butTARAR
        Me.butTARAR.Name = "butTARAR"
        Me.butTARAR.TabStop = False
        '
        'butZERO
        '
        Me.butZERO.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.butZERO, "butZERO")
        Me.butZERO.Image = My.Resources.Resources.butZERO
        Me.butZERO.Name = "butZERO"
        Me.butZERO.TabStop = False
        '
        'butEXIT
        '
        Me.butEXIT.BackColor = System.Drawing.Color.MidnightBlue
        Me.butEXIT.Cursor = System.Windows.Forms.Cursors.Hand
        resources.ApplyResources(Me.butEXIT, "butEXIT")
        Me.butEXIT.Image = My.Resources.Resources.butEXIT
        Me.butEXIT.Name = "butEXIT"
        Me.butEXIT.TabStop = False
        '
        'butDesconectar
        '
        Me.butDesconectar.BackColor = System.Drawing.Color.AliceBlue
        resources.ApplyResources(Me.butDesconectar, "butDesconectar")
        Me.butDesconectar.Name = "butDesconectar"
        Me.butDesconectar.UseVisualStyleBackColor = False
        '
        'butReturnConfig
        '
        Me.butReturnConfig.BackColor = System.Drawing.Color.AliceBlue
        resources.ApplyResources(Me.butReturnConfig, "butReturnConfig")
        Me.butReturnConfig.Name = "butReturnConfig"
        Me.butReturnConfig.UseVisualStyleBackColor = False
        '
        'picboxIN3
        '
        Me.picboxIN3.BackColor = System.Drawing.Color.MidnightBlue
        resources.ApplyResources(Me.picboxIN3, "picboxIN3")
        Me.picboxIN3.Cursor = System.Windows.Forms.Cursors.No
        Me.picboxIN3.Name = "picboxIN3"
        Me.picboxIN3.TabStop = False
        '
        'picboxIN2
        '
        Me.picboxIN2.BackColor = System.Drawing.Color.MidnightBlue
        resources.ApplyResources(Me.picboxIN2, "picboxIN2")
        Me.picboxIN2.Cursor = System.Windows.Forms.Cursors.No
        Me.picboxIN2.Name = "picboxIN2"
        Me.picboxIN2.TabStop = False
        '
        'picboxIN1
        '
        Me.picboxIN1.BackColor = System.Drawing.Color.MidnightBlue
        resources.ApplyResources(Me.picboxIN1, "picboxIN1")
        Me.picboxIN1.Cursor = System.Windows.Forms.Cursors.No
        Me.picboxIN1.Name = "picboxIN1"
        Me.picboxIN1.TabStop = False
        '
        'picboxOUT3
        '
        Me.picboxOUT3.BackColor = System.Drawing.Color.MidnightBlue
        resources.ApplyResources(Me.picboxOUT3, "picboxOUT3")
        Me.picboxOUT3.Cursor = System.Windows.Forms.Cursors.No
        Me.picboxOUT3.Name = "picboxOUT3"
        Me.picboxOUT3.TabStop = False
        '
        'picboxOUT1
        '
        Me.picboxOUT1.BackColor = System.Drawing.Color.MidnightBlue
        resources.ApplyResources(Me.picboxOUT1, "picboxOUT1")
        Me.picboxOUT1.Cursor = System.Windows.Forms.Cursors.No
        Me.picboxOUT1.Name = "picboxOUT1"
        Me.picboxOUT1.TabStop = False
        '
        'picboxOUT2
        '
        Me.picboxOUT2.BackColor = System.Drawing.Color.MidnightBlue
        resources.ApplyResources(Me.picboxOUT2, "picboxOUT2")
        Me.picboxOUT2.Cursor = System.Windows.Forms.Cursors.No
        Me.picboxOUT2.Name = "picboxOUT2"
        Me.picboxOUT2.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'lCalCounter
        '
        resources.ApplyResources(Me.lCalCounter, "lCalCounter")
        Me.lCalCounter.ForeColor = System.Drawing.Color.White
        Me.lCalCounter.Name = "lCalCounter"
        '
        'SmrnControl1
        '
        Me.SmrnControl1.BackColor = System.Drawing.SystemColors.WindowFrame
        Me.SmrnControl1.CommPort = CType(1US, UShort)
        Me.SmrnControl1.DTRControl = SMRN.SMRNControl.DTR_CTRL.CTRL_DISABLE
        Me.SmrnControl1.FloatingPointFormat = SMRN.SMRNControl.FLFMT.FMT_TRIM
        Me.SmrnControl1.LEDEnable = True
        resources.ApplyResources(Me.SmrnControl1, "SmrnControl1")
        Me.SmrnControl1.Name = "SmrnControl1"
        Me.SmrnControl1.PortOpen = False
        Me.SmrnControl1.RcvTimeout = CType(300US, UShort)
        Me.SmrnControl1.RTSControl = SMRN.SMRNControl.RTS_CTRL.CTRL_DISABLE
        Me.SmrnControl1.Settings = "38400,N,8,1"
        Me.SmrnControl1.ToolTipsActive = True
        Me.SmrnControl1.XmtDelay = CType(0US, UShort)
        Me.SmrnControl1.XmtTimeout = CType(500US, UShort)
        '
        'lSNR
        '
        resources.ApplyResources(Me.lSNR, "lSNR")
        Me.lSNR.ForeColor = System.Drawing.Color.White
        Me.lSNR.Name = "lSNR"
        '
        'lVER
        '
        resources.ApplyResources(Me.lVER, "lVER")
        Me.lVER.ForeColor = System.Drawing.Color.White
        Me.lVER.Name = "lVER"
        '
        'PanelLeds
        '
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
        '
        'Ledtxt4
        '
        Me.Ledtxt4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Ledtxt4, "Ledtxt4")
        Me.Ledtxt4.Name = "Ledtxt4"
        Me.Ledtxt4.TabStop = False
        '
        'Ledtxt3
        '
        Me.Ledtxt3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Ledtxt3, "Ledtxt3")
        Me.Ledtxt3.Name = "Ledtxt3"
        Me.Ledtxt3.TabStop = False
        '
        'Ledtxt2
        '
        Me.Ledtxt2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Ledtxt2, "Ledtxt2")
        Me.Ledtxt2.Name = "Ledtxt2"
        Me.Ledtxt2.TabStop = False
        '
        'Ledtxt1
        '
        Me.Ledtxt1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Ledtxt1, "Ledtxt1")
        Me.Ledtxt1.Name = "Ledtxt1"
        Me.Ledtxt1.TabStop = False
        '
        'LedPT
        '
        Me.LedPT.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LedPT, "LedPT")
        Me.LedPT.Name = "LedPT"
        Me.LedPT.TabStop = False
        '
        'LedNET
        '
        Me.LedNET.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LedNET, "LedNET")
        Me.LedNET.Name = "LedNET"
        Me.LedNET.TabStop = False
        '
        'LedZero
        '
        Me.LedZero.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LedZero, "LedZero")
        Me.LedZero.Name = "LedZero"
        Me.LedZero.TabStop = False
        '
        'LedEstable
        '
        Me.LedEstable.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.LedEstable, "LedEstable")
        Me.LedEstable.Name = "LedEstable"
        Me.LedEstable.TabStop = False
        '
        'PanelDisplay
        '
        Me.PanelDisplay.BackColor = System.Drawing.Color.Black
        Me.PanelDisplay.Controls.Add(Me.Display7Seg6)
        Me.PanelDisplay.Controls.Add(Me.Display7Seg5)
        Me.PanelDisplay.Controls.Add(Me.Display7Seg4)
        Me.PanelDisplay.Controls.Add(Me.Display7Seg3)
        Me.PanelDisplay.Controls.Add(Me.Display7Seg2)
        Me.PanelDisplay.Controls.Add(Me.Display7Seg1)
        resources.ApplyResources(Me.PanelDisplay, "PanelDisplay")
        Me.PanelDisplay.Name = "PanelDisplay"
        '
        'Display7Seg6
        '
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
        '
        'Display7Seg5
        '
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
        '
        'Display7Seg4
        '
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
        '
        'Display7Seg3
        '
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
        '
        'Display7Seg2
        '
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
        '
        'Display7Seg1
        '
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
        '
        'tmrONLINE
        '
        Me.tmrONLINE.Interval = 50
        '
        'picboxOUT4
        '
        Me.picboxOUT4.BackColor = System.Drawing.Color.MidnightBlue
        resources.ApplyResources(Me.picboxOUT4, "picboxOUT4")
        Me.picboxOUT4.Cursor = System.Windows.Forms.Cursors.No
        Me.picboxOUT4.Name = "picboxOUT4"
        Me.picboxOUT4.TabStop = False
        '
        'LabelOUT4
        '
        resources.ApplyResources(Me.LabelOUT4, "LabelOUT4")
        Me.LabelOUT4.ForeColor = System.Drawing.Color.White
        Me.LabelOUT4.Name = "LabelOUT4"
        '
        'FormONLINE
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelOnline)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormONLINE"
        Me.PanelOnline.ResumeLayout(False)
        Me.PanelOnline.PerformLayout()
        CType(Me.picConexion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelBotones.ResumeLayout(False)
        CType(Me.picTeclaDoble, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.butPRINT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.butFUNC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.butTARAR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.butZERO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.butEXIT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picboxIN3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picboxIN2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picboxIN1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picboxOUT3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picboxOUT1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picboxOUT2, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.picboxOUT4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelOnline As System.Windows.Forms.Panel
    Friend WithEvents lCalCounter As System.Windows.Forms.Label
    Friend WithEvents SmrnControl1 As SMRN.SMRNControl
    Friend WithEvents lSNR As System.Windows.Forms.Label
    Friend WithEvents lVER As System.Windows.Forms.Label
    Friend WithEvents PanelLeds As System.Windows.Forms.Panel
    Friend WithEvents Ledtxt4 As System.Windows.Forms.PictureBox
    Friend WithEvents Ledtxt3 As System.Windows.Forms.PictureBox
    Friend WithEvents Ledtxt2 As System.Windows.Forms.PictureBox
    Friend WithEvents Ledtxt1 As System.Windows.Forms.PictureBox
    Friend WithEvents LedPT As System.Windows.Forms.PictureBox
    Friend WithEvents LedNET As System.Windows.Forms.PictureBox
    Friend WithEvents LedZero As System.Windows.Forms.PictureBox
    Friend WithEvents LedEstable As System.Windows.Forms.PictureBox
    Friend WithEvents PanelDisplay As System.Windows.Forms.Panel
    Friend WithEvents Display7Seg6 As SWIFT.Display7Seg
    Friend WithEvents Display7Seg5 As SWIFT.Display7Seg
    Friend WithEvents Display7Seg4 As SWIFT.Display7Seg
    Friend WithEvents Display7Seg3 As SWIFT.Display7Seg
    Friend WithEvents Display7Seg2 As SWIFT.Display7Seg
    Friend WithEvents Display7Seg1 As SWIFT.Display7Seg
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picboxOUT2 As System.Windows.Forms.PictureBox
    Friend WithEvents picboxIN3 As System.Windows.Forms.PictureBox
    Friend WithEvents picboxIN2 As System.Windows.Forms.PictureBox
    Friend WithEvents picboxIN1 As System.Windows.Forms.PictureBox
    Friend WithEvents picboxOUT3 As System.Windows.Forms.PictureBox
    Friend WithEvents picboxOUT1 As System.Windows.Forms.PictureBox
    Friend WithEvents butDesconectar As System.Windows.Forms.Button
    Friend WithEvents butReturnConfig As System.Windows.Forms.Button
    Friend WithEvents tmrONLINE As System.Windows.Forms.Timer
    Friend WithEvents panelBotones As System.Windows.Forms.Panel
    Friend WithEvents picTeclaDoble As System.Windows.Forms.PictureBox
    Friend WithEvents butPRINT As System.Windows.Forms.PictureBox
    Friend WithEvents butFUNC As System.Windows.Forms.PictureBox
    Friend WithEvents butTARAR As System.Windows.Forms.PictureBox
    Friend WithEvents butZERO As System.Windows.Forms.PictureBox
    Friend WithEvents butEXIT As System.Windows.Forms.PictureBox
    Friend WithEvents tmrTecla As System.Windows.Forms.Timer
    Friend WithEvents picConexion As System.Windows.Forms.PictureBox
    Friend WithEvents ckbAlwaysOnTop As System.Windows.Forms.CheckBox
    Friend WithEvents picboxOUT4 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelOUT4 As System.Windows.Forms.Label
End Class
