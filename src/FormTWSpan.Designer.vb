<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTWSpan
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTWSpan))
        Me.txtSpanCalib = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.butDown = New System.Windows.Forms.Button()
        Me.ImageListArrows = New System.Windows.Forms.ImageList(Me.components)
        Me.butUP = New System.Windows.Forms.Button()
        Me.butCancelar = New System.Windows.Forms.Button()
        Me.butOK = New System.Windows.Forms.Button()
        Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'txtSpanCalib
        '
        resources.ApplyResources(Me.txtSpanCalib, "txtSpanCalib")
        Me.txtSpanCalib.Name = "txtSpanCalib"
        Me.txtSpanCalib.Tag = "TXTPARAM#2NUM#1241#2#18000000"
        '
        'Label75
        '
        resources.ApplyResources(Me.Label75, "Label75")
        Me.Label75.Name = "Label75"
        Me.Label75.Tag = "2"
        '
        'Label162
        '
        resources.ApplyResources(Me.Label162, "Label162")
        Me.Label162.BackColor = System.Drawing.Color.Transparent
        Me.Label162.Name = "Label162"
        Me.Label162.Tag = "E#2"
        '
        'butDown
        '
        resources.ApplyResources(Me.butDown, "butDown")
        Me.butDown.ForeColor = System.Drawing.Color.White
        Me.butDown.ImageList = Me.ImageListArrows
        Me.butDown.Name = "butDown"
        Me.butDown.UseVisualStyleBackColor = True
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
        'butUP
        '
        resources.ApplyResources(Me.butUP, "butUP")
        Me.butUP.ForeColor = System.Drawing.Color.White
        Me.butUP.ImageList = Me.ImageListArrows
        Me.butUP.Name = "butUP"
        Me.butUP.UseVisualStyleBackColor = True
        '
        'butCancelar
        '
        resources.ApplyResources(Me.butCancelar, "butCancelar")
        Me.butCancelar.BackColor = System.Drawing.Color.Lavender
        Me.butCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancelar.Name = "butCancelar"
        Me.butCancelar.UseVisualStyleBackColor = False
        '
        'butOK
        '
        resources.ApplyResources(Me.butOK, "butOK")
        Me.butOK.BackColor = System.Drawing.Color.Lavender
        Me.butOK.Name = "butOK"
        Me.butOK.UseVisualStyleBackColor = False
        '
        'tmrUpdate
        '
        '
        'FormTWSpan
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ControlBox = False
        Me.Controls.Add(Me.butCancelar)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butDown)
        Me.Controls.Add(Me.butUP)
        Me.Controls.Add(Me.Label162)
        Me.Controls.Add(Me.txtSpanCalib)
        Me.Controls.Add(Me.Label75)
        Me.HelpButton = True
        Me.Name = "FormTWSpan"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSpanCalib As System.Windows.Forms.TextBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents butDown As System.Windows.Forms.Button
    Friend WithEvents butUP As System.Windows.Forms.Button
    Friend WithEvents butCancelar As System.Windows.Forms.Button
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents ImageListArrows As System.Windows.Forms.ImageList
    Friend WithEvents tmrUpdate As System.Windows.Forms.Timer

End Class
