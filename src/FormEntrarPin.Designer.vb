<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEntrarPin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEntrarPin))
        Me.chkbShowPin = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPIN_Access = New System.Windows.Forms.TextBox()
        Me.butACEPTAR = New System.Windows.Forms.Button()
        Me.butCANCEL = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkbShowPin
        '
        resources.ApplyResources(Me.chkbShowPin, "chkbShowPin")
        Me.chkbShowPin.Name = "chkbShowPin"
        Me.chkbShowPin.UseVisualStyleBackColor = True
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
        'butACEPTAR
        '
        resources.ApplyResources(Me.butACEPTAR, "butACEPTAR")
        Me.butACEPTAR.Name = "butACEPTAR"
        Me.butACEPTAR.UseVisualStyleBackColor = True
        '
        'butCANCEL
        '
        resources.ApplyResources(Me.butCANCEL, "butCANCEL")
        Me.butCANCEL.Name = "butCANCEL"
        Me.butCANCEL.UseVisualStyleBackColor = True
        '
        'FormEntrarPin
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.butACEPTAR)
        Me.Controls.Add(Me.butCANCEL)
        Me.Controls.Add(Me.chkbShowPin)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPIN_Access)
        Me.Name = "FormEntrarPin"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkbShowPin As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPIN_Access As System.Windows.Forms.TextBox
    Friend WithEvents butACEPTAR As System.Windows.Forms.Button
    Friend WithEvents butCANCEL As System.Windows.Forms.Button
End Class
