<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDirectDeviceSelect
    Inherits System.Windows.Forms.Form

    'Form invalida a Dispose para limpiar la lista de componentes.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDirectDeviceSelect))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtBusAddress = New System.Windows.Forms.TextBox()
        Me.txtSNR = New System.Windows.Forms.TextBox()
        Me.rbAccessDirect = New System.Windows.Forms.RadioButton()
        Me.rbAccessByBusAdr = New System.Windows.Forms.RadioButton()
        Me.rbAccessBySNR = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPIN_Access = New System.Windows.Forms.TextBox()
        Me.butCANCEL = New System.Windows.Forms.Button()
        Me.butAcceder = New System.Windows.Forms.Button()
        Me.chkbShowPin = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblSWVersion = New System.Windows.Forms.Label()
        Me.lblUNPROTECTED = New System.Windows.Forms.Label()
        Me.lblPROTECTED = New System.Windows.Forms.Label()
        Me.lblBusAddress = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblSNR = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.butACEPTAR = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtBusAddress)
        Me.GroupBox1.Controls.Add(Me.txtSNR)
        Me.GroupBox1.Controls.Add(Me.rbAccessDirect)
        Me.GroupBox1.Controls.Add(Me.rbAccessByBusAdr)
        Me.GroupBox1.Controls.Add(Me.rbAccessBySNR)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtBusAddress
        '
        resources.ApplyResources(Me.txtBusAddress, "txtBusAddress")
        Me.txtBusAddress.Name = "txtBusAddress"
        '
        'txtSNR
        '
        resources.ApplyResources(Me.txtSNR, "txtSNR")
        Me.txtSNR.Name = "txtSNR"
        '
        'rbAccessDirect
        '
        resources.ApplyResources(Me.rbAccessDirect, "rbAccessDirect")
        Me.rbAccessDirect.Name = "rbAccessDirect"
        Me.rbAccessDirect.UseVisualStyleBackColor = True
        '
        'rbAccessByBusAdr
        '
        resources.ApplyResources(Me.rbAccessByBusAdr, "rbAccessByBusAdr")
        Me.rbAccessByBusAdr.Name = "rbAccessByBusAdr"
        Me.rbAccessByBusAdr.UseVisualStyleBackColor = True
        '
        'rbAccessBySNR
        '
        resources.ApplyResources(Me.rbAccessBySNR, "rbAccessBySNR")
        Me.rbAccessBySNR.Checked = True
        Me.rbAccessBySNR.Name = "rbAccessBySNR"
        Me.rbAccessBySNR.TabStop = True
        Me.rbAccessBySNR.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtPIN_Access
        '
        resources.ApplyResources(Me.txtPIN_Access, "txtPIN_Access")
        Me.txtPIN_Access.Name = "txtPIN_Access"
        '
        'butCANCEL
        '
        resources.ApplyResources(Me.butCANCEL, "butCANCEL")
        Me.butCANCEL.Name = "butCANCEL"
        Me.butCANCEL.UseVisualStyleBackColor = True
        '
        'butAcceder
        '
        resources.ApplyResources(Me.butAcceder, "butAcceder")
        Me.butAcceder.Name = "butAcceder"
        Me.butAcceder.UseVisualStyleBackColor = True
        '
        'chkbShowPin
        '
        resources.ApplyResources(Me.chkbShowPin, "chkbShowPin")
        Me.chkbShowPin.Name = "chkbShowPin"
        Me.chkbShowPin.UseVisualStyleBackColor = True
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
        'butACEPTAR
        '
        resources.ApplyResources(Me.butACEPTAR, "butACEPTAR")
        Me.butACEPTAR.Name = "butACEPTAR"
        Me.butACEPTAR.UseVisualStyleBackColor = True
        '
        'FormDirectDeviceSelect
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.butACEPTAR)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.chkbShowPin)
        Me.Controls.Add(Me.butCANCEL)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.butAcceder)
        Me.Controls.Add(Me.txtPIN_Access)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "FormDirectDeviceSelect"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBusAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtSNR As System.Windows.Forms.TextBox
    Friend WithEvents rbAccessDirect As System.Windows.Forms.RadioButton
    Friend WithEvents rbAccessByBusAdr As System.Windows.Forms.RadioButton
    Friend WithEvents rbAccessBySNR As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPIN_Access As System.Windows.Forms.TextBox
    Friend WithEvents butCANCEL As System.Windows.Forms.Button
    Friend WithEvents butAcceder As System.Windows.Forms.Button
    Friend WithEvents chkbShowPin As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblSWVersion As System.Windows.Forms.Label
    Friend WithEvents lblUNPROTECTED As System.Windows.Forms.Label
    Friend WithEvents lblPROTECTED As System.Windows.Forms.Label
    Friend WithEvents lblBusAddress As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblSNR As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents butACEPTAR As System.Windows.Forms.Button
End Class
