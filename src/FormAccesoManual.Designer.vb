<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAccesoManual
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAccesoManual))
        Me.grpIdioma = New System.Windows.Forms.GroupBox()
        Me.cmbIdioma = New System.Windows.Forms.ComboBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.IdiomaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Idioma_es = New System.Windows.Forms.ToolStripMenuItem()
        Me.Idioma_en = New System.Windows.Forms.ToolStripMenuItem()
        Me.Idioma_ch = New System.Windows.Forms.ToolStripMenuItem()
        Me.AcercaDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.butSalir = New System.Windows.Forms.Button()
        Me.butBootLoader = New System.Windows.Forms.Button()
        Me.butCalibracion = New System.Windows.Forms.Button()
        Me.grpIdioma.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpIdioma
        '
        resources.ApplyResources(Me.grpIdioma, "grpIdioma")
        Me.grpIdioma.Controls.Add(Me.cmbIdioma)
        Me.grpIdioma.Name = "grpIdioma"
        Me.grpIdioma.TabStop = False
        '
        'cmbIdioma
        '
        Me.cmbIdioma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIdioma.FormattingEnabled = True
        Me.cmbIdioma.Items.AddRange(New Object() {resources.GetString("cmbIdioma.Items"), resources.GetString("cmbIdioma.Items1"), resources.GetString("cmbIdioma.Items2")})
        resources.ApplyResources(Me.cmbIdioma, "cmbIdioma")
        Me.cmbIdioma.Name = "cmbIdioma"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IdiomaToolStripMenuItem, Me.AcercaDeToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'IdiomaToolStripMenuItem
        '
        Me.IdiomaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Idioma_es, Me.Idioma_en, Me.Idioma_ch})
        Me.IdiomaToolStripMenuItem.Image = My.Resources.Resources.Idioma2
        resources.ApplyResources(Me.IdiomaToolStripMenuItem, "IdiomaToolStripMenuItem")
        Me.IdiomaToolStripMenuItem.Name = "IdiomaToolStripMenuItem"
        '
        'Idioma_es
        '
        Me.Idioma_es.Name = "Idioma_es"
        resources.ApplyResources(Me.Idioma_es, "Idioma_es")
        '
        'Idioma_en
        '
        Me.Idioma_en.Name = "Idioma_en"
        resources.ApplyResources(Me.Idioma_en, "Idioma_en")
        '
        'Idioma_ch
        '
        Me.Idioma_ch.Name = "Idioma_ch"
        resources.ApplyResources(Me.Idioma_ch, "Idioma_ch")
        '
        'AcercaDeToolStripMenuItem
        '
        Me.AcercaDeToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.AcercaDeToolStripMenuItem.Name = "AcercaDeToolStripMenuItem"
        resources.ApplyResources(Me.AcercaDeToolStripMenuItem, "AcercaDeToolStripMenuItem")
        '
        'butSalir
        '
        Me.butSalir.BackColor = System.Drawing.Color.LightCyan
        Me.butSalir.BackgroundImage = My.Resources.Resources.gradient_blau3
        resources.ApplyResources(Me.butSalir, "butSalir")
        Me.butSalir.Image = My.Resources.Resources.BotonExit
        Me.butSalir.Name = "butSalir"
        Me.butSalir.UseVisualStyleBackColor = False
        '
        'butBootLoader
        '
        Me.butBootLoader.BackgroundImage = My.Resources.Resources.gradient_blau31
        resources.ApplyResources(Me.butBootLoader, "butBootLoader")
        Me.butBootLoader.Image = My.Resources.Resources.update48
        Me.butBootLoader.Name = "butBootLoader"
        Me.butBootLoader.UseVisualStyleBackColor = True
        '
        'butCalibracion
        '
        Me.butCalibracion.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.butCalibracion, "butCalibracion")
        Me.butCalibracion.Image = My.Resources.Resources.BotonCalibrar
        Me.butCalibracion.Name = "butCalibracion"
        Me.butCalibracion.UseVisualStyleBackColor = False
        '
        'FormAccesoManual
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.Controls.Add(Me.grpIdioma)
        Me.Controls.Add(Me.butSalir)
        Me.Controls.Add(Me.butBootLoader)
        Me.Controls.Add(Me.butCalibracion)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MaximizeBox = False
        Me.Name = "FormAccesoManual"
        Me.grpIdioma.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butCalibracion As System.Windows.Forms.Button
    Friend WithEvents butBootLoader As System.Windows.Forms.Button
    Friend WithEvents butSalir As System.Windows.Forms.Button
    Friend WithEvents grpIdioma As System.Windows.Forms.GroupBox
    Friend WithEvents cmbIdioma As System.Windows.Forms.ComboBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents AcercaDeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IdiomaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Idioma_es As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Idioma_en As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Idioma_ch As System.Windows.Forms.ToolStripMenuItem

End Class
