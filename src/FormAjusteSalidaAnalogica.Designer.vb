<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAjusteSalidaAnalogica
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAjusteSalidaAnalogica))
        Me.txtTwMin = New System.Windows.Forms.TextBox()
        Me.txtTwFull = New System.Windows.Forms.TextBox()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.RB_TWMin = New System.Windows.Forms.RadioButton()
        Me.RB_TWFull = New System.Windows.Forms.RadioButton()
        Me.butUP = New System.Windows.Forms.Button()
        Me.ImageListArrows = New System.Windows.Forms.ImageList(Me.components)
        Me.butDown = New System.Windows.Forms.Button()
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancelar = New System.Windows.Forms.Button()
        Me.frmDACMode = New System.Windows.Forms.GroupBox()
        Me.RB_Mode0_10 = New System.Windows.Forms.RadioButton()
        Me.RB_Mode0_5 = New System.Windows.Forms.RadioButton()
        Me.RB_Mode0_20 = New System.Windows.Forms.RadioButton()
        Me.RB_Mode4_20 = New System.Windows.Forms.RadioButton()
        Me.frmDACMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTwMin
        '
        resources.ApplyResources(Me.txtTwMin, "txtTwMin")
        Me.txtTwMin.BackColor = System.Drawing.Color.White
        Me.txtTwMin.Name = "txtTwMin"
        Me.txtTwMin.Tag = "TXTPARAM#NUM#1066#6#1099"
        '
        'txtTwFull
        '
        resources.ApplyResources(Me.txtTwFull, "txtTwFull")
        Me.txtTwFull.BackColor = System.Drawing.Color.DarkGray
        Me.txtTwFull.Name = "txtTwFull"
        Me.txtTwFull.Tag = "TXTPARAM#NUM#1066#6#1099"
        '
        'Label119
        '
        resources.ApplyResources(Me.Label119, "Label119")
        Me.Label119.BackColor = System.Drawing.Color.Transparent
        Me.Label119.Name = "Label119"
        Me.Label119.Tag = "E#6"
        '
        'Label112
        '
        resources.ApplyResources(Me.Label112, "Label112")
        Me.Label112.BackColor = System.Drawing.Color.Transparent
        Me.Label112.Name = "Label112"
        Me.Label112.Tag = "E#7"
        '
        'RB_TWMin
        '
        resources.ApplyResources(Me.RB_TWMin, "RB_TWMin")
        Me.RB_TWMin.Checked = True
        Me.RB_TWMin.Name = "RB_TWMin"
        Me.RB_TWMin.TabStop = True
        Me.RB_TWMin.UseVisualStyleBackColor = True
        '
        'RB_TWFull
        '
        resources.ApplyResources(Me.RB_TWFull, "RB_TWFull")
        Me.RB_TWFull.Name = "RB_TWFull"
        Me.RB_TWFull.UseVisualStyleBackColor = True
        '
        'butUP
        '
        resources.ApplyResources(Me.butUP, "butUP")
        Me.butUP.ForeColor = System.Drawing.Color.White
        Me.butUP.ImageList = Me.ImageListArrows
        Me.butUP.Name = "butUP"
        Me.butUP.UseVisualStyleBackColor = True
        '
        'ImageListArrows
        '
        Me.ImageListArrows.ImageStream = CType(resources.GetObject("ImageListArrows.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListArrows.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListArrows.Images.SetKeyName(0, "UpArrowBlack.bmp")
        Me.ImageListArrows.Images.SetKeyName(1, "UpArrowRed.bmp")
        Me.ImageListArrows.Images.SetKeyName(2, "DownArrowBlack.bmp")
        Me.ImageListArrows.Images.SetKeyName(3, "DownArrowRed.bmp")
        '
        'butDown
        '
        resources.ApplyResources(Me.butDown, "butDown")
        Me.butDown.ForeColor = System.Drawing.Color.White
        Me.butDown.ImageList = Me.ImageListArrows
        Me.butDown.Name = "butDown"
        Me.butDown.UseVisualStyleBackColor = True
        '
        'tmrUpdate
        '
        '
        'butOK
        '
        resources.ApplyResources(Me.butOK, "butOK")
        Me.butOK.BackColor = System.Drawing.Color.Lavender
        Me.butOK.Name = "butOK"
        Me.butOK.UseVisualStyleBackColor = False
        '
        'butCancelar
        '
        resources.ApplyResources(Me.butCancelar, "butCancelar")
        Me.butCancelar.BackColor = System.Drawing.Color.Lavender
        Me.butCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancelar.Name = "butCancelar"
        Me.butCancelar.UseVisualStyleBackColor = False
        '
        'frmDACMode
        '
        resources.ApplyResources(Me.frmDACMode, "frmDACMode")
        Me.frmDACMode.Controls.Add(Me.RB_Mode0_10)
        Me.frmDACMode.Controls.Add(Me.RB_Mode0_5)
        Me.frmDACMode.Controls.Add(Me.RB_Mode0_20)
        Me.frmDACMode.Controls.Add(Me.RB_Mode4_20)
        Me.frmDACMode.Name = "frmDACMode"
        Me.frmDACMode.TabStop = False
        '
        'RB_Mode0_10
        '
        resources.ApplyResources(Me.RB_Mode0_10, "RB_Mode0_10")
        Me.RB_Mode0_10.BackColor = System.Drawing.Color.LightSkyBlue
        Me.RB_Mode0_10.Name = "RB_Mode0_10"
        Me.RB_Mode0_10.UseVisualStyleBackColor = False
        '
        'RB_Mode0_5
        '
        resources.ApplyResources(Me.RB_Mode0_5, "RB_Mode0_5")
        Me.RB_Mode0_5.BackColor = System.Drawing.Color.LightSkyBlue
        Me.RB_Mode0_5.Name = "RB_Mode0_5"
        Me.RB_Mode0_5.UseVisualStyleBackColor = False
        '
        'RB_Mode0_20
        '
        resources.ApplyResources(Me.RB_Mode0_20, "RB_Mode0_20")
        Me.RB_Mode0_20.BackColor = System.Drawing.Color.LightSkyBlue
        Me.RB_Mode0_20.Name = "RB_Mode0_20"
        Me.RB_Mode0_20.UseVisualStyleBackColor = False
        '
        'RB_Mode4_20
        '
        resources.ApplyResources(Me.RB_Mode4_20, "RB_Mode4_20")
        Me.RB_Mode4_20.BackColor = System.Drawing.Color.LightSkyBlue
        Me.RB_Mode4_20.Name = "RB_Mode4_20"
        Me.RB_Mode4_20.UseVisualStyleBackColor = False
        '
        'FormAjusteSalidaAnalogica
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Controls.Add(Me.frmDACMode)
        Me.Controls.Add(Me.butCancelar)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butDown)
        Me.Controls.Add(Me.butUP)
        Me.Controls.Add(Me.RB_TWFull)
        Me.Controls.Add(Me.RB_TWMin)
        Me.Controls.Add(Me.Label112)
        Me.Controls.Add(Me.Label119)
        Me.Controls.Add(Me.txtTwFull)
        Me.Controls.Add(Me.txtTwMin)
        Me.Name = "FormAjusteSalidaAnalogica"
        Me.frmDACMode.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtTwMin As System.Windows.Forms.TextBox
    Friend WithEvents txtTwFull As System.Windows.Forms.TextBox
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents RB_TWMin As System.Windows.Forms.RadioButton
    Friend WithEvents RB_TWFull As System.Windows.Forms.RadioButton
    Friend WithEvents butUP As System.Windows.Forms.Button
    Friend WithEvents ImageListArrows As System.Windows.Forms.ImageList
    Friend WithEvents butDown As System.Windows.Forms.Button
    Friend WithEvents tmrUpdate As System.Windows.Forms.Timer
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butCancelar As System.Windows.Forms.Button
    Friend WithEvents frmDACMode As System.Windows.Forms.GroupBox
    Friend WithEvents RB_Mode0_10 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Mode0_5 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Mode0_20 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Mode4_20 As System.Windows.Forms.RadioButton
End Class
