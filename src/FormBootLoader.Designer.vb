<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBootLoader
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormBootLoader))
        Me.butExaminar = New System.Windows.Forms.Button()
        Me.txtArchivo = New System.Windows.Forms.TextBox()
        Me.txtInfo = New System.Windows.Forms.TextBox()
        Me.butActualizar = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lLegalVersion = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lTamaño = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lVersion = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lLabVersion = New System.Windows.Forms.Label()
        Me.OpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.PuertoSerieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AyudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.butExit = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdTestRead = New System.Windows.Forms.Button()
        Me.butREMOTEACC = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.butProva = New System.Windows.Forms.Button()
        Me.butRemoteSearch = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblSWVersion = New System.Windows.Forms.Label()
        Me.lblUNPROTECTED = New System.Windows.Forms.Label()
        Me.lblPROTECTED = New System.Windows.Forms.Label()
        Me.lblBusAddress = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblSNR = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'butExaminar
        '
        Me.butExaminar.BackColor = System.Drawing.Color.AliceBlue
        Me.butExaminar.BackgroundImage = My.Resources.Resources.gradient_blau32
        resources.ApplyResources(Me.butExaminar, "butExaminar")
        Me.butExaminar.Name = "butExaminar"
        Me.butExaminar.UseVisualStyleBackColor = False
        '
        'txtArchivo
        '
        Me.txtArchivo.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.txtArchivo, "txtArchivo")
        Me.txtArchivo.Name = "txtArchivo"
        Me.txtArchivo.ReadOnly = True
        '
        'txtInfo
        '
        Me.txtInfo.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.txtInfo, "txtInfo")
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.ReadOnly = True
        '
        'butActualizar
        '
        Me.butActualizar.BackColor = System.Drawing.Color.AliceBlue
        resources.ApplyResources(Me.butActualizar, "butActualizar")
        Me.butActualizar.Image = My.Resources.Resources.update48
        Me.butActualizar.Name = "butActualizar"
        Me.butActualizar.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lLegalVersion)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lTamaño)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lVersion)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lLabVersion)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lLegalVersion
        '
        resources.ApplyResources(Me.lLegalVersion, "lLegalVersion")
        Me.lLegalVersion.Name = "lLegalVersion"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'lTamaño
        '
        resources.ApplyResources(Me.lTamaño, "lTamaño")
        Me.lTamaño.Name = "lTamaño"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lVersion
        '
        resources.ApplyResources(Me.lVersion, "lVersion")
        Me.lVersion.Name = "lVersion"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lLabVersion
        '
        resources.ApplyResources(Me.lLabVersion, "lLabVersion")
        Me.lLabVersion.BackColor = System.Drawing.Color.Red
        Me.lLabVersion.ForeColor = System.Drawing.Color.Yellow
        Me.lLabVersion.Name = "lLabVersion"
        '
        'OpenFile
        '
        Me.OpenFile.FileName = "OpenFileDialog1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.Lavender
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PuertoSerieToolStripMenuItem, Me.AyudaToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'PuertoSerieToolStripMenuItem
        '
        Me.PuertoSerieToolStripMenuItem.Name = "PuertoSerieToolStripMenuItem"
        resources.ApplyResources(Me.PuertoSerieToolStripMenuItem, "PuertoSerieToolStripMenuItem")
        '
        'AyudaToolStripMenuItem
        '
        Me.AyudaToolStripMenuItem.Name = "AyudaToolStripMenuItem"
        resources.ApplyResources(Me.AyudaToolStripMenuItem, "AyudaToolStripMenuItem")
        '
        'butExit
        '
        Me.butExit.BackColor = System.Drawing.Color.PowderBlue
        Me.butExit.BackgroundImage = My.Resources.Resources.gradient_blau32
        resources.ApplyResources(Me.butExit, "butExit")
        Me.butExit.Image = My.Resources.Resources.Exit24
        Me.butExit.Name = "butExit"
        Me.butExit.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cmdTestRead
        '
        resources.ApplyResources(Me.cmdTestRead, "cmdTestRead")
        Me.cmdTestRead.Name = "cmdTestRead"
        Me.cmdTestRead.UseVisualStyleBackColor = True
        '
        'butREMOTEACC
        '
        resources.ApplyResources(Me.butREMOTEACC, "butREMOTEACC")
        Me.butREMOTEACC.Name = "butREMOTEACC"
        Me.butREMOTEACC.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'butProva
        '
        resources.ApplyResources(Me.butProva, "butProva")
        Me.butProva.Name = "butProva"
        Me.butProva.UseVisualStyleBackColor = True
        '
        'butRemoteSearch
        '
        Me.butRemoteSearch.BackColor = System.Drawing.Color.AliceBlue
        resources.ApplyResources(Me.butRemoteSearch, "butRemoteSearch")
        Me.butRemoteSearch.Image = My.Resources.Resources.Natural_User_Interface_2_40
        Me.butRemoteSearch.Name = "butRemoteSearch"
        Me.butRemoteSearch.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lblSWVersion)
        Me.GroupBox2.Controls.Add(Me.lblUNPROTECTED)
        Me.GroupBox2.Controls.Add(Me.lblPROTECTED)
        Me.GroupBox2.Controls.Add(Me.lblBusAddress)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.lblSNR)
        Me.GroupBox2.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'lblSWVersion
        '
        resources.ApplyResources(Me.lblSWVersion, "lblSWVersion")
        Me.lblSWVersion.Name = "lblSWVersion"
        '
        'lblUNPROTECTED
        '
        resources.ApplyResources(Me.lblUNPROTECTED, "lblUNPROTECTED")
        Me.lblUNPROTECTED.BackColor = System.Drawing.Color.Lime
        Me.lblUNPROTECTED.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUNPROTECTED.Name = "lblUNPROTECTED"
        '
        'lblPROTECTED
        '
        resources.ApplyResources(Me.lblPROTECTED, "lblPROTECTED")
        Me.lblPROTECTED.BackColor = System.Drawing.Color.OrangeRed
        Me.lblPROTECTED.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPROTECTED.Name = "lblPROTECTED"
        '
        'lblBusAddress
        '
        resources.ApplyResources(Me.lblBusAddress, "lblBusAddress")
        Me.lblBusAddress.Name = "lblBusAddress"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'lblSNR
        '
        resources.ApplyResources(Me.lblSNR, "lblSNR")
        Me.lblSNR.Name = "lblSNR"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'FormBootLoader
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.butRemoteSearch)
        Me.Controls.Add(Me.butProva)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.butREMOTEACC)
        Me.Controls.Add(Me.cmdTestRead)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.butExit)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.butActualizar)
        Me.Controls.Add(Me.txtInfo)
        Me.Controls.Add(Me.txtArchivo)
        Me.Controls.Add(Me.butExaminar)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "FormBootLoader"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butExaminar As System.Windows.Forms.Button
    Friend WithEvents txtArchivo As System.Windows.Forms.TextBox
    Friend WithEvents txtInfo As System.Windows.Forms.TextBox
    Friend WithEvents butActualizar As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents OpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents PuertoSerieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lLabVersion As System.Windows.Forms.Label
    Friend WithEvents lTamaño As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lVersion As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lLegalVersion As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents butExit As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AyudaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdTestRead As System.Windows.Forms.Button
    Friend WithEvents butREMOTEACC As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents butProva As System.Windows.Forms.Button
    Friend WithEvents butRemoteSearch As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblBusAddress As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblSNR As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblUNPROTECTED As System.Windows.Forms.Label
    Friend WithEvents lblPROTECTED As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblSWVersion As System.Windows.Forms.Label

End Class
