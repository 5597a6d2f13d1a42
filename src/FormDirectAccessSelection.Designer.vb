<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDirectAccessSelection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDirectAccessSelection))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtBusAddress = New System.Windows.Forms.TextBox()
        Me.txtSNR = New System.Windows.Forms.TextBox()
        Me.rbAccessDirect = New System.Windows.Forms.RadioButton()
        Me.rbAccessByBusAdr = New System.Windows.Forms.RadioButton()
        Me.rbAccessBySNR = New System.Windows.Forms.RadioButton()
        Me.butAcceder = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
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
        'butAcceder
        '
        resources.ApplyResources(Me.butAcceder, "butAcceder")
        Me.butAcceder.Name = "butAcceder"
        Me.butAcceder.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FormDirectAccessSelection
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.butAcceder)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "FormDirectAccessSelection"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbAccessBySNR As System.Windows.Forms.RadioButton
    Friend WithEvents rbAccessDirect As System.Windows.Forms.RadioButton
    Friend WithEvents rbAccessByBusAdr As System.Windows.Forms.RadioButton
    Friend WithEvents txtBusAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtSNR As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butAcceder As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
