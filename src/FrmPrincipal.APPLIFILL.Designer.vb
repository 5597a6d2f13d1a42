Partial Class FrmPrincipal
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPrincipal))
        resources.ApplyResources(Me.LabelAPPLIFILL_PARAMINIFUNC, "LabelAPPLIFILL_PARAMINIFUNC")
        Me.LabelAPPLIFILL_PARAMINIFUNC.Name = "LabelAPPLIFILL_PARAMINIFUNC"
        Me.LabelAPPLIFILL_PARAMINIFUNC.Tag = "7"
        resources.ApplyResources(Me.APPLIFILL_PARAMINIFUNC, "APPLIFILL_PARAMINIFUNC")
        Me.APPLIFILL_PARAMINIFUNC.Name = "APPLIFILL_PARAMINIFUNC"
        Me.APPLIFILL_PARAMINIFUNC.Tag = "TXTPARAM#NUM#1437#7#5##D1"
        resources.ApplyResources(Me.dispAPPLIFILL_INITIALFUNC, "dispAPPLIFILL_INITIALFUNC")
        Me.dispAPPLIFILL_INITIALFUNC.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_INITIALFUNC.Name = "dispAPPLIFILL_INITIALFUNC"
        Me.dispAPPLIFILL_INITIALFUNC.Tag = "E#6"
        resources.ApplyResources(Me.LabelAPPLIFILL_INITIALFUNC, "LabelAPPLIFILL_INITIALFUNC")
        Me.LabelAPPLIFILL_INITIALFUNC.Name = "LabelAPPLIFILL_INITIALFUNC"
        Me.LabelAPPLIFILL_INITIALFUNC.Tag = "6"
        Me.APPLIFILL_INITIALFUNC.DropDownWidth = 200
        Me.APPLIFILL_INITIALFUNC.FormattingEnabled = True
        Me.APPLIFILL_INITIALFUNC.Items.AddRange(New Object() {resources.GetString("APPLIFILL_INITIALFUNC.Items"), resources.GetString("APPLIFILL_INITIALFUNC.Items1"), resources.GetString("APPLIFILL_INITIALFUNC.Items2"), resources.GetString("APPLIFILL_INITIALFUNC.Items3"), resources.GetString("APPLIFILL_INITIALFUNC.Items4")})
        resources.ApplyResources(Me.APPLIFILL_INITIALFUNC, "APPLIFILL_INITIALFUNC")
        Me.APPLIFILL_INITIALFUNC.Name = "APPLIFILL_INITIALFUNC"
        Me.APPLIFILL_INITIALFUNC.Tag = "CMBPARAM#NUM#1436#6#0"
        resources.ApplyResources(Me.dispAPPLIFILL_STARTDL, "dispAPPLIFILL_STARTDL")
        Me.dispAPPLIFILL_STARTDL.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_STARTDL.Name = "dispAPPLIFILL_STARTDL"
        Me.dispAPPLIFILL_STARTDL.Tag = "E#4"
        resources.ApplyResources(Me.LabelAPPLIFILL_STARTDL, "LabelAPPLIFILL_STARTDL")
        Me.LabelAPPLIFILL_STARTDL.Name = "LabelAPPLIFILL_STARTDL"
        Me.LabelAPPLIFILL_STARTDL.Tag = "4"
        resources.ApplyResources(Me.APPLIFILL_STARTDL, "APPLIFILL_STARTDL")
        Me.APPLIFILL_STARTDL.Name = "APPLIFILL_STARTDL"
        Me.APPLIFILL_STARTDL.Tag = "TXTPARAM#NUM#1435#4#0##D1"
        resources.ApplyResources(Me.dispAPPLIFILL_TAREHIGH, "dispAPPLIFILL_TAREHIGH")
        Me.dispAPPLIFILL_TAREHIGH.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_TAREHIGH.Name = "dispAPPLIFILL_TAREHIGH"
        Me.dispAPPLIFILL_TAREHIGH.Tag = "E#3"
        resources.ApplyResources(Me.LabelAPPLIFILL_TAREHIGH, "LabelAPPLIFILL_TAREHIGH")
        Me.LabelAPPLIFILL_TAREHIGH.Name = "LabelAPPLIFILL_TAREHIGH"
        Me.LabelAPPLIFILL_TAREHIGH.Tag = "3"
        resources.ApplyResources(Me.APPLIFILL_TAREHIGH, "APPLIFILL_TAREHIGH")
        Me.APPLIFILL_TAREHIGH.Name = "APPLIFILL_TAREHIGH"
        Me.APPLIFILL_TAREHIGH.Tag = "TXTPARAM#2NUM#1433#3#0##DP"
        resources.ApplyResources(Me.dispAPPLIFILL_TARELOW, "dispAPPLIFILL_TARELOW")
        Me.dispAPPLIFILL_TARELOW.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_TARELOW.Name = "dispAPPLIFILL_TARELOW"
        Me.dispAPPLIFILL_TARELOW.Tag = "E#2"
        resources.ApplyResources(Me.LabelAPPLIFILL_TARELOW, "LabelAPPLIFILL_TARELOW")
        Me.LabelAPPLIFILL_TARELOW.Name = "LabelAPPLIFILL_TARELOW"
        Me.LabelAPPLIFILL_TARELOW.Tag = "2"
        resources.ApplyResources(Me.APPLIFILL_TARELOW, "APPLIFILL_TARELOW")
        Me.APPLIFILL_TARELOW.Name = "APPLIFILL_TARELOW"
        Me.APPLIFILL_TARELOW.Tag = "TXTPARAM#2NUM#1431#2#0##DP"
        resources.ApplyResources(Me.dispAPPLIFILL_TRIGGER, "dispAPPLIFILL_TRIGGER")
        Me.dispAPPLIFILL_TRIGGER.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_TRIGGER.Name = "dispAPPLIFILL_TRIGGER"
        Me.dispAPPLIFILL_TRIGGER.Tag = "E#1"
        resources.ApplyResources(Me.LabelAPPLIFILL_TRIGGER, "LabelAPPLIFILL_TRIGGER")
        Me.LabelAPPLIFILL_TRIGGER.Name = "LabelAPPLIFILL_TRIGGER"
        Me.LabelAPPLIFILL_TRIGGER.Tag = "1"
        Me.APPLIFILL_TRIGGER.DropDownWidth = 200
        Me.APPLIFILL_TRIGGER.FormattingEnabled = True
        Me.APPLIFILL_TRIGGER.Items.AddRange(New Object() {resources.GetString("APPLIFILL_TRIGGER.Items"), resources.GetString("APPLIFILL_TRIGGER.Items1"), resources.GetString("APPLIFILL_TRIGGER.Items2"), resources.GetString("APPLIFILL_TRIGGER.Items3")})
        resources.ApplyResources(Me.APPLIFILL_TRIGGER, "APPLIFILL_TRIGGER")
        Me.APPLIFILL_TRIGGER.Name = "APPLIFILL_TRIGGER"
        Me.APPLIFILL_TRIGGER.Tag = "CMBPARAM#NUM#1430#1#0"
        resources.ApplyResources(Me.TabPROC, "TabPROC")
        Me.TabPROC.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPROC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_TCLOSE)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_TCLOSE)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_TCLOSE)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_TUNLOAD)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_TUNLOAD)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_TUNLOAD)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_WUNLOAD)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_WUNLOAD)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_WUNLOAD)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_UNLOAD)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_UNLOAD)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_UNLOAD)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_PLUS)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_PLUS)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_PLUS)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_ACOARS)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_ACOARS)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_ACOARS)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_AFINE)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_AFINE)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_AFINE)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_AOUT)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_AOUT)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_AOUT)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_LACKMAT)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_LACKMAT)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_LACKMAT)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_INFLILIMCO)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_INFLILIMCO)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_INFLILIMCO)
        Me.TabPROC.Controls.Add(Me.despAPPLIFILL_CORRECTION)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_CORRECTION)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_CORRECTION)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_INFLIGHT)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_INFLIGHT)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_INFLIGHT)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_CNTRLDL2)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_CNTRLDL2)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_CNTRLDL2)
        Me.TabPROC.Controls.Add(Me.descAPPLIFILL_CNTRLDL1)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_CNTRLDL1)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_CNTRLDL1)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_FINE)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_FINE)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_FINE)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_TARGET)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_TARGET)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_TARGET)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_ASK)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_ASK)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_ASK)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_SEQUENCE)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_SEQUENCE)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_SEQUENCE)
        Me.TabPROC.Controls.Add(Me.dispAPPLIFILL_SPEEDS)
        Me.TabPROC.Controls.Add(Me.LabelAPPLIFILL_SPEEDS)
        Me.TabPROC.Controls.Add(Me.APPLIFILL_SPEEDS)
        Me.TabPROC.Name = "TabPROC"
        resources.ApplyResources(Me.dispAPPLIFILL_TCLOSE, "dispAPPLIFILL_TCLOSE")
        Me.dispAPPLIFILL_TCLOSE.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_TCLOSE.Name = "dispAPPLIFILL_TCLOSE"
        Me.dispAPPLIFILL_TCLOSE.Tag = "E#19"
        resources.ApplyResources(Me.LabelAPPLIFILL_TCLOSE, "LabelAPPLIFILL_TCLOSE")
        Me.LabelAPPLIFILL_TCLOSE.Name = "LabelAPPLIFILL_TCLOSE"
        Me.LabelAPPLIFILL_TCLOSE.Tag = "19"
        resources.ApplyResources(Me.APPLIFILL_TCLOSE, "APPLIFILL_TCLOSE")
        Me.APPLIFILL_TCLOSE.Name = "APPLIFILL_TCLOSE"
        Me.APPLIFILL_TCLOSE.Tag = "TXTPARAM#NUM#1487#19#0##D1"
        resources.ApplyResources(Me.dispAPPLIFILL_TUNLOAD, "dispAPPLIFILL_TUNLOAD")
        Me.dispAPPLIFILL_TUNLOAD.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_TUNLOAD.Name = "dispAPPLIFILL_TUNLOAD"
        Me.dispAPPLIFILL_TUNLOAD.Tag = "E#18"
        resources.ApplyResources(Me.LabelAPPLIFILL_TUNLOAD, "LabelAPPLIFILL_TUNLOAD")
        Me.LabelAPPLIFILL_TUNLOAD.Name = "LabelAPPLIFILL_TUNLOAD"
        Me.LabelAPPLIFILL_TUNLOAD.Tag = "18"
        resources.ApplyResources(Me.APPLIFILL_TUNLOAD, "APPLIFILL_TUNLOAD")
        Me.APPLIFILL_TUNLOAD.Name = "APPLIFILL_TUNLOAD"
        Me.APPLIFILL_TUNLOAD.Tag = "TXTPARAM#NUM#1486#18#0##D1"
        resources.ApplyResources(Me.dispAPPLIFILL_WUNLOAD, "dispAPPLIFILL_WUNLOAD")
        Me.dispAPPLIFILL_WUNLOAD.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_WUNLOAD.Name = "dispAPPLIFILL_WUNLOAD"
        Me.dispAPPLIFILL_WUNLOAD.Tag = "E#17"
        resources.ApplyResources(Me.LabelAPPLIFILL_WUNLOAD, "LabelAPPLIFILL_WUNLOAD")
        Me.LabelAPPLIFILL_WUNLOAD.Name = "LabelAPPLIFILL_WUNLOAD"
        Me.LabelAPPLIFILL_WUNLOAD.Tag = "17"
        resources.ApplyResources(Me.APPLIFILL_WUNLOAD, "APPLIFILL_WUNLOAD")
        Me.APPLIFILL_WUNLOAD.Name = "APPLIFILL_WUNLOAD"
        Me.APPLIFILL_WUNLOAD.Tag = "TXTPARAM#2NUM#1484#17#0##DP"
        resources.ApplyResources(Me.dispAPPLIFILL_UNLOAD, "dispAPPLIFILL_UNLOAD")
        Me.dispAPPLIFILL_UNLOAD.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_UNLOAD.Name = "dispAPPLIFILL_UNLOAD"
        Me.dispAPPLIFILL_UNLOAD.Tag = "E#16"
        resources.ApplyResources(Me.LabelAPPLIFILL_UNLOAD, "LabelAPPLIFILL_UNLOAD")
        Me.LabelAPPLIFILL_UNLOAD.Name = "LabelAPPLIFILL_UNLOAD"
        Me.LabelAPPLIFILL_UNLOAD.Tag = "16"
        Me.APPLIFILL_UNLOAD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.APPLIFILL_UNLOAD, "APPLIFILL_UNLOAD")
        Me.APPLIFILL_UNLOAD.FormattingEnabled = True
        Me.APPLIFILL_UNLOAD.Items.AddRange(New Object() {resources.GetString("APPLIFILL_UNLOAD.Items"), resources.GetString("APPLIFILL_UNLOAD.Items1"), resources.GetString("APPLIFILL_UNLOAD.Items2"), resources.GetString("APPLIFILL_UNLOAD.Items3")})
        Me.APPLIFILL_UNLOAD.Name = "APPLIFILL_UNLOAD"
        Me.APPLIFILL_UNLOAD.Tag = "CMBPARAM#NUM#1480#16#0"
        resources.ApplyResources(Me.dispAPPLIFILL_PLUS, "dispAPPLIFILL_PLUS")
        Me.dispAPPLIFILL_PLUS.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_PLUS.Name = "dispAPPLIFILL_PLUS"
        Me.dispAPPLIFILL_PLUS.Tag = "E#2"
        resources.ApplyResources(Me.LabelAPPLIFILL_PLUS, "LabelAPPLIFILL_PLUS")
        Me.LabelAPPLIFILL_PLUS.Name = "LabelAPPLIFILL_PLUS"
        Me.LabelAPPLIFILL_PLUS.Tag = "2"
        resources.ApplyResources(Me.APPLIFILL_PLUS, "APPLIFILL_PLUS")
        Me.APPLIFILL_PLUS.Name = "APPLIFILL_PLUS"
        Me.APPLIFILL_PLUS.Tag = "TXTPARAM#NUM#1476#2#0##D1"
        resources.ApplyResources(Me.dispAPPLIFILL_ACOARS, "dispAPPLIFILL_ACOARS")
        Me.dispAPPLIFILL_ACOARS.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_ACOARS.Name = "dispAPPLIFILL_ACOARS"
        Me.dispAPPLIFILL_ACOARS.Tag = "E#12"
        resources.ApplyResources(Me.LabelAPPLIFILL_ACOARS, "LabelAPPLIFILL_ACOARS")
        Me.LabelAPPLIFILL_ACOARS.Name = "LabelAPPLIFILL_ACOARS"
        Me.LabelAPPLIFILL_ACOARS.Tag = "12"
        resources.ApplyResources(Me.APPLIFILL_ACOARS, "APPLIFILL_ACOARS")
        Me.APPLIFILL_ACOARS.Name = "APPLIFILL_ACOARS"
        Me.APPLIFILL_ACOARS.Tag = "TXTPARAM#NUM#1479#12#100##"
        resources.ApplyResources(Me.dispAPPLIFILL_AFINE, "dispAPPLIFILL_AFINE")
        Me.dispAPPLIFILL_AFINE.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_AFINE.Name = "dispAPPLIFILL_AFINE"
        Me.dispAPPLIFILL_AFINE.Tag = "E#11"
        resources.ApplyResources(Me.LabelAPPLIFILL_AFINE, "LabelAPPLIFILL_AFINE")
        Me.LabelAPPLIFILL_AFINE.Name = "LabelAPPLIFILL_AFINE"
        Me.LabelAPPLIFILL_AFINE.Tag = "11"
        resources.ApplyResources(Me.APPLIFILL_AFINE, "APPLIFILL_AFINE")
        Me.APPLIFILL_AFINE.Name = "APPLIFILL_AFINE"
        Me.APPLIFILL_AFINE.Tag = "TXTPARAM#NUM#1478#11#50##"
        resources.ApplyResources(Me.dispAPPLIFILL_AOUT, "dispAPPLIFILL_AOUT")
        Me.dispAPPLIFILL_AOUT.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_AOUT.Name = "dispAPPLIFILL_AOUT"
        Me.dispAPPLIFILL_AOUT.Tag = "E#10"
        resources.ApplyResources(Me.LabelAPPLIFILL_AOUT, "LabelAPPLIFILL_AOUT")
        Me.LabelAPPLIFILL_AOUT.Name = "LabelAPPLIFILL_AOUT"
        Me.LabelAPPLIFILL_AOUT.Tag = "10"
        Me.APPLIFILL_AOUT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.APPLIFILL_AOUT, "APPLIFILL_AOUT")
        Me.APPLIFILL_AOUT.FormattingEnabled = True
        Me.APPLIFILL_AOUT.Items.AddRange(New Object() {resources.GetString("APPLIFILL_AOUT.Items"), resources.GetString("APPLIFILL_AOUT.Items1")})
        Me.APPLIFILL_AOUT.Name = "APPLIFILL_AOUT"
        Me.APPLIFILL_AOUT.Tag = "CMBPARAM#NUM#1477#10#0"
        resources.ApplyResources(Me.dispAPPLIFILL_LACKMAT, "dispAPPLIFILL_LACKMAT")
        Me.dispAPPLIFILL_LACKMAT.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_LACKMAT.Name = "dispAPPLIFILL_LACKMAT"
        Me.dispAPPLIFILL_LACKMAT.Tag = "E#15"
        resources.ApplyResources(Me.LabelAPPLIFILL_LACKMAT, "LabelAPPLIFILL_LACKMAT")
        Me.LabelAPPLIFILL_LACKMAT.Name = "LabelAPPLIFILL_LACKMAT"
        Me.LabelAPPLIFILL_LACKMAT.Tag = "15"
        resources.ApplyResources(Me.APPLIFILL_LACKMAT, "APPLIFILL_LACKMAT")
        Me.APPLIFILL_LACKMAT.Name = "APPLIFILL_LACKMAT"
        Me.APPLIFILL_LACKMAT.Tag = "TXTPARAM#NUM#1452#15#0"
        resources.ApplyResources(Me.dispAPPLIFILL_INFLILIMCO, "dispAPPLIFILL_INFLILIMCO")
        Me.dispAPPLIFILL_INFLILIMCO.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_INFLILIMCO.Name = "dispAPPLIFILL_INFLILIMCO"
        Me.dispAPPLIFILL_INFLILIMCO.Tag = "E#8"
        resources.ApplyResources(Me.LabelAPPLIFILL_INFLILIMCO, "LabelAPPLIFILL_INFLILIMCO")
        Me.LabelAPPLIFILL_INFLILIMCO.Name = "LabelAPPLIFILL_INFLILIMCO"
        Me.LabelAPPLIFILL_INFLILIMCO.Tag = "8"
        resources.ApplyResources(Me.APPLIFILL_INFLILIMCO, "APPLIFILL_INFLILIMCO")
        Me.APPLIFILL_INFLILIMCO.Name = "APPLIFILL_INFLILIMCO"
        Me.APPLIFILL_INFLILIMCO.Tag = "TXTPARAM#2NUM#1450#8#0##DP1"
        resources.ApplyResources(Me.despAPPLIFILL_CORRECTION, "despAPPLIFILL_CORRECTION")
        Me.despAPPLIFILL_CORRECTION.BackColor = System.Drawing.Color.Transparent
        Me.despAPPLIFILL_CORRECTION.Name = "despAPPLIFILL_CORRECTION"
        Me.despAPPLIFILL_CORRECTION.Tag = "E#7"
        resources.ApplyResources(Me.LabelAPPLIFILL_CORRECTION, "LabelAPPLIFILL_CORRECTION")
        Me.LabelAPPLIFILL_CORRECTION.Name = "LabelAPPLIFILL_CORRECTION"
        Me.LabelAPPLIFILL_CORRECTION.Tag = "7"
        resources.ApplyResources(Me.APPLIFILL_CORRECTION, "APPLIFILL_CORRECTION")
        Me.APPLIFILL_CORRECTION.Name = "APPLIFILL_CORRECTION"
        Me.APPLIFILL_CORRECTION.Tag = "TXTPARAM#NUM#1449#7#0##"
        resources.ApplyResources(Me.dispAPPLIFILL_INFLIGHT, "dispAPPLIFILL_INFLIGHT")
        Me.dispAPPLIFILL_INFLIGHT.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_INFLIGHT.Name = "dispAPPLIFILL_INFLIGHT"
        Me.dispAPPLIFILL_INFLIGHT.Tag = "E#6"
        resources.ApplyResources(Me.LabelAPPLIFILL_INFLIGHT, "LabelAPPLIFILL_INFLIGHT")
        Me.LabelAPPLIFILL_INFLIGHT.Name = "LabelAPPLIFILL_INFLIGHT"
        Me.LabelAPPLIFILL_INFLIGHT.Tag = "6"
        resources.ApplyResources(Me.APPLIFILL_INFLIGHT, "APPLIFILL_INFLIGHT")
        Me.APPLIFILL_INFLIGHT.Name = "APPLIFILL_INFLIGHT"
        Me.APPLIFILL_INFLIGHT.Tag = "TXTPARAM#2NUM#1447#6#0##DP1"
        resources.ApplyResources(Me.dispAPPLIFILL_CNTRLDL2, "dispAPPLIFILL_CNTRLDL2")
        Me.dispAPPLIFILL_CNTRLDL2.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_CNTRLDL2.Name = "dispAPPLIFILL_CNTRLDL2"
        Me.dispAPPLIFILL_CNTRLDL2.Tag = "E#14"
        resources.ApplyResources(Me.LabelAPPLIFILL_CNTRLDL2, "LabelAPPLIFILL_CNTRLDL2")
        Me.LabelAPPLIFILL_CNTRLDL2.Name = "LabelAPPLIFILL_CNTRLDL2"
        Me.LabelAPPLIFILL_CNTRLDL2.Tag = "14"
        resources.ApplyResources(Me.APPLIFILL_CNTRLDL2, "APPLIFILL_CNTRLDL2")
        Me.APPLIFILL_CNTRLDL2.Name = "APPLIFILL_CNTRLDL2"
        Me.APPLIFILL_CNTRLDL2.Tag = "TXTPARAM#NUM#1446#14#0##D2"
        resources.ApplyResources(Me.descAPPLIFILL_CNTRLDL1, "descAPPLIFILL_CNTRLDL1")
        Me.descAPPLIFILL_CNTRLDL1.BackColor = System.Drawing.Color.Transparent
        Me.descAPPLIFILL_CNTRLDL1.Name = "descAPPLIFILL_CNTRLDL1"
        Me.descAPPLIFILL_CNTRLDL1.Tag = "E#13"
        resources.ApplyResources(Me.LabelAPPLIFILL_CNTRLDL1, "LabelAPPLIFILL_CNTRLDL1")
        Me.LabelAPPLIFILL_CNTRLDL1.Name = "LabelAPPLIFILL_CNTRLDL1"
        Me.LabelAPPLIFILL_CNTRLDL1.Tag = "13"
        resources.ApplyResources(Me.APPLIFILL_CNTRLDL1, "APPLIFILL_CNTRLDL1")
        Me.APPLIFILL_CNTRLDL1.Name = "APPLIFILL_CNTRLDL1"
        Me.APPLIFILL_CNTRLDL1.Tag = "TXTPARAM#NUM#1445#13#0##D2"
        resources.ApplyResources(Me.dispAPPLIFILL_FINE, "dispAPPLIFILL_FINE")
        Me.dispAPPLIFILL_FINE.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_FINE.Name = "dispAPPLIFILL_FINE"
        Me.dispAPPLIFILL_FINE.Tag = "E#5"
        resources.ApplyResources(Me.LabelAPPLIFILL_FINE, "LabelAPPLIFILL_FINE")
        Me.LabelAPPLIFILL_FINE.Name = "LabelAPPLIFILL_FINE"
        Me.LabelAPPLIFILL_FINE.Tag = "5"
        resources.ApplyResources(Me.APPLIFILL_FINE, "APPLIFILL_FINE")
        Me.APPLIFILL_FINE.Name = "APPLIFILL_FINE"
        Me.APPLIFILL_FINE.Tag = "TXTPARAM#2NUM#1443#5#0##DP"
        resources.ApplyResources(Me.dispAPPLIFILL_TARGET, "dispAPPLIFILL_TARGET")
        Me.dispAPPLIFILL_TARGET.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_TARGET.Name = "dispAPPLIFILL_TARGET"
        Me.dispAPPLIFILL_TARGET.Tag = "E#1"
        resources.ApplyResources(Me.LabelAPPLIFILL_TARGET, "LabelAPPLIFILL_TARGET")
        Me.LabelAPPLIFILL_TARGET.Name = "LabelAPPLIFILL_TARGET"
        Me.LabelAPPLIFILL_TARGET.Tag = "1"
        resources.ApplyResources(Me.APPLIFILL_TARGET, "APPLIFILL_TARGET")
        Me.APPLIFILL_TARGET.Name = "APPLIFILL_TARGET"
        Me.APPLIFILL_TARGET.Tag = "TXTPARAM#2NUM#1441#1#0##DP"
        resources.ApplyResources(Me.dispAPPLIFILL_ASK, "dispAPPLIFILL_ASK")
        Me.dispAPPLIFILL_ASK.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_ASK.Name = "dispAPPLIFILL_ASK"
        Me.dispAPPLIFILL_ASK.Tag = "E#9"
        resources.ApplyResources(Me.LabelAPPLIFILL_ASK, "LabelAPPLIFILL_ASK")
        Me.LabelAPPLIFILL_ASK.Name = "LabelAPPLIFILL_ASK"
        Me.LabelAPPLIFILL_ASK.Tag = "9"
        Me.APPLIFILL_ASK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.APPLIFILL_ASK, "APPLIFILL_ASK")
        Me.APPLIFILL_ASK.FormattingEnabled = True
        Me.APPLIFILL_ASK.Items.AddRange(New Object() {resources.GetString("APPLIFILL_ASK.Items"), resources.GetString("APPLIFILL_ASK.Items1"), resources.GetString("APPLIFILL_ASK.Items2")})
        Me.APPLIFILL_ASK.Name = "APPLIFILL_ASK"
        Me.APPLIFILL_ASK.Tag = "CMBPARAM#NUM#1440#9#1"
        resources.ApplyResources(Me.dispAPPLIFILL_SEQUENCE, "dispAPPLIFILL_SEQUENCE")
        Me.dispAPPLIFILL_SEQUENCE.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_SEQUENCE.Name = "dispAPPLIFILL_SEQUENCE"
        Me.dispAPPLIFILL_SEQUENCE.Tag = "E#4"
        resources.ApplyResources(Me.LabelAPPLIFILL_SEQUENCE, "LabelAPPLIFILL_SEQUENCE")
        Me.LabelAPPLIFILL_SEQUENCE.Name = "LabelAPPLIFILL_SEQUENCE"
        Me.LabelAPPLIFILL_SEQUENCE.Tag = "4"
        Me.APPLIFILL_SEQUENCE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.APPLIFILL_SEQUENCE, "APPLIFILL_SEQUENCE")
        Me.APPLIFILL_SEQUENCE.FormattingEnabled = True
        Me.APPLIFILL_SEQUENCE.Items.AddRange(New Object() {resources.GetString("APPLIFILL_SEQUENCE.Items"), resources.GetString("APPLIFILL_SEQUENCE.Items1")})
        Me.APPLIFILL_SEQUENCE.Name = "APPLIFILL_SEQUENCE"
        Me.APPLIFILL_SEQUENCE.Tag = "CMBPARAM#NUM#1439#4#0"
        resources.ApplyResources(Me.dispAPPLIFILL_SPEEDS, "dispAPPLIFILL_SPEEDS")
        Me.dispAPPLIFILL_SPEEDS.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_SPEEDS.Name = "dispAPPLIFILL_SPEEDS"
        Me.dispAPPLIFILL_SPEEDS.Tag = "E#3"
        resources.ApplyResources(Me.LabelAPPLIFILL_SPEEDS, "LabelAPPLIFILL_SPEEDS")
        Me.LabelAPPLIFILL_SPEEDS.Name = "LabelAPPLIFILL_SPEEDS"
        Me.LabelAPPLIFILL_SPEEDS.Tag = "3"
        Me.APPLIFILL_SPEEDS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.APPLIFILL_SPEEDS, "APPLIFILL_SPEEDS")
        Me.APPLIFILL_SPEEDS.FormattingEnabled = True
        Me.APPLIFILL_SPEEDS.Items.AddRange(New Object() {resources.GetString("APPLIFILL_SPEEDS.Items"), resources.GetString("APPLIFILL_SPEEDS.Items1")})
        Me.APPLIFILL_SPEEDS.Name = "APPLIFILL_SPEEDS"
        Me.APPLIFILL_SPEEDS.Tag = "CMBPARAM#NUM#1438#3#0"
        resources.ApplyResources(Me.TabEND, "TabEND")
        Me.TabEND.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabEND.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabEND.Controls.Add(Me.dispAPPLIFILL_TENDCYCLE)
        Me.TabEND.Controls.Add(Me.LabelAPPLIFILL_TENDCYCLE)
        Me.TabEND.Controls.Add(Me.APPLIFILL_TENDCYCLE)
        Me.TabEND.Controls.Add(Me.dispAPPLIFILL_DENDCYCLE)
        Me.TabEND.Controls.Add(Me.LabelAPPLIFILL_DENDCYCLE)
        Me.TabEND.Controls.Add(Me.APPLIFILL_DENDCYCLE)
        Me.TabEND.Controls.Add(Me.dispAPPLIFILL_ENDINDICATION)
        Me.TabEND.Controls.Add(Me.LabelAPPLIFILL_ENDINDICATION)
        Me.TabEND.Controls.Add(Me.APPLIFILL_ENDINDICATION)
        Me.TabEND.Controls.Add(Me.APPLIFILL_SENDPC)
        Me.TabEND.Controls.Add(Me.dispAPPLIFILL_SENDPC)
        Me.TabEND.Controls.Add(Me.LabelAPPLIFILL_SENDPC)
        Me.TabEND.Controls.Add(Me.dispAPPLIFILL_PARENDFUNC)
        Me.TabEND.Controls.Add(Me.LabelAPPLIFILL_PARENDFUNC)
        Me.TabEND.Controls.Add(Me.APPLIFILL_PARENDFUNC)
        Me.TabEND.Controls.Add(Me.dispAPPLIFILL_ENDFUNC)
        Me.TabEND.Controls.Add(Me.LabelAPPLIFILL_ENDFUNC)
        Me.TabEND.Controls.Add(Me.APPLIFILL_ENDFUNC)
        Me.TabEND.Controls.Add(Me.dispAPPLIFILL_ERRNEG)
        Me.TabEND.Controls.Add(Me.LabelAPPLIFILL_ERRNEG)
        Me.TabEND.Controls.Add(Me.APPLIFILL_ERRNEG)
        Me.TabEND.Controls.Add(Me.dispAPPLIFILL_ERRPOS)
        Me.TabEND.Controls.Add(Me.LabelAPPLIFILL_ERRPOS)
        Me.TabEND.Controls.Add(Me.APPLIFILL_ERRPOS)
        Me.TabEND.Controls.Add(Me.dispAPPLIFILL_ERRORTYPE)
        Me.TabEND.Controls.Add(Me.LabelAPPLIFILL_ERRORTYPE)
        Me.TabEND.Controls.Add(Me.APPLIFILL_ERRORTYPE)
        Me.TabEND.Controls.Add(Me.dispAPPLIFILL_WAITTIME)
        Me.TabEND.Controls.Add(Me.LabelAPPLIFILL_WAITTIME)
        Me.TabEND.Controls.Add(Me.APPLIFILL_WAITTIME)
        Me.TabEND.Name = "TabEND"
        resources.ApplyResources(Me.dispAPPLIFILL_TENDCYCLE, "dispAPPLIFILL_TENDCYCLE")
        Me.dispAPPLIFILL_TENDCYCLE.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_TENDCYCLE.Name = "dispAPPLIFILL_TENDCYCLE"
        Me.dispAPPLIFILL_TENDCYCLE.Tag = "E#7"
        resources.ApplyResources(Me.LabelAPPLIFILL_TENDCYCLE, "LabelAPPLIFILL_TENDCYCLE")
        Me.LabelAPPLIFILL_TENDCYCLE.Name = "LabelAPPLIFILL_TENDCYCLE"
        Me.LabelAPPLIFILL_TENDCYCLE.Tag = "7"
        resources.ApplyResources(Me.APPLIFILL_TENDCYCLE, "APPLIFILL_TENDCYCLE")
        Me.APPLIFILL_TENDCYCLE.Name = "APPLIFILL_TENDCYCLE"
        Me.APPLIFILL_TENDCYCLE.Tag = "TXTPARAM#NUM#1489#7#0##D1"
        resources.ApplyResources(Me.dispAPPLIFILL_DENDCYCLE, "dispAPPLIFILL_DENDCYCLE")
        Me.dispAPPLIFILL_DENDCYCLE.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_DENDCYCLE.Name = "dispAPPLIFILL_DENDCYCLE"
        Me.dispAPPLIFILL_DENDCYCLE.Tag = "E#8"
        resources.ApplyResources(Me.LabelAPPLIFILL_DENDCYCLE, "LabelAPPLIFILL_DENDCYCLE")
        Me.LabelAPPLIFILL_DENDCYCLE.Name = "LabelAPPLIFILL_DENDCYCLE"
        Me.LabelAPPLIFILL_DENDCYCLE.Tag = "8"
        resources.ApplyResources(Me.APPLIFILL_DENDCYCLE, "APPLIFILL_DENDCYCLE")
        Me.APPLIFILL_DENDCYCLE.Name = "APPLIFILL_DENDCYCLE"
        Me.APPLIFILL_DENDCYCLE.Tag = "TXTPARAM#NUM#1488#8#0##D1"
        resources.ApplyResources(Me.dispAPPLIFILL_ENDINDICATION, "dispAPPLIFILL_ENDINDICATION")
        Me.dispAPPLIFILL_ENDINDICATION.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_ENDINDICATION.Name = "dispAPPLIFILL_ENDINDICATION"
        Me.dispAPPLIFILL_ENDINDICATION.Tag = "E#10"
        resources.ApplyResources(Me.LabelAPPLIFILL_ENDINDICATION, "LabelAPPLIFILL_ENDINDICATION")
        Me.LabelAPPLIFILL_ENDINDICATION.Name = "LabelAPPLIFILL_ENDINDICATION"
        Me.LabelAPPLIFILL_ENDINDICATION.Tag = "10"
        resources.ApplyResources(Me.APPLIFILL_ENDINDICATION, "APPLIFILL_ENDINDICATION")
        Me.APPLIFILL_ENDINDICATION.Name = "APPLIFILL_ENDINDICATION"
        Me.APPLIFILL_ENDINDICATION.Tag = "TXTPARAM#NUM#1462#10#20##D1"
        Me.APPLIFILL_SENDPC.FormattingEnabled = True
        Me.APPLIFILL_SENDPC.Items.AddRange(New Object() {resources.GetString("APPLIFILL_SENDPC.Items"), resources.GetString("APPLIFILL_SENDPC.Items1"), resources.GetString("APPLIFILL_SENDPC.Items2"), resources.GetString("APPLIFILL_SENDPC.Items3")})
        resources.ApplyResources(Me.APPLIFILL_SENDPC, "APPLIFILL_SENDPC")
        Me.APPLIFILL_SENDPC.Name = "APPLIFILL_SENDPC"
        Me.APPLIFILL_SENDPC.Tag = "CMBPARAM#NUM#1461#9"
        resources.ApplyResources(Me.dispAPPLIFILL_SENDPC, "dispAPPLIFILL_SENDPC")
        Me.dispAPPLIFILL_SENDPC.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_SENDPC.Name = "dispAPPLIFILL_SENDPC"
        Me.dispAPPLIFILL_SENDPC.Tag = "E#9"
        resources.ApplyResources(Me.LabelAPPLIFILL_SENDPC, "LabelAPPLIFILL_SENDPC")
        Me.LabelAPPLIFILL_SENDPC.Name = "LabelAPPLIFILL_SENDPC"
        Me.LabelAPPLIFILL_SENDPC.Tag = "9"
        resources.ApplyResources(Me.dispAPPLIFILL_PARENDFUNC, "dispAPPLIFILL_PARENDFUNC")
        Me.dispAPPLIFILL_PARENDFUNC.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_PARENDFUNC.Name = "dispAPPLIFILL_PARENDFUNC"
        Me.dispAPPLIFILL_PARENDFUNC.Tag = "E#6"
        resources.ApplyResources(Me.LabelAPPLIFILL_PARENDFUNC, "LabelAPPLIFILL_PARENDFUNC")
        Me.LabelAPPLIFILL_PARENDFUNC.Name = "LabelAPPLIFILL_PARENDFUNC"
        Me.LabelAPPLIFILL_PARENDFUNC.Tag = "6"
        resources.ApplyResources(Me.APPLIFILL_PARENDFUNC, "APPLIFILL_PARENDFUNC")
        Me.APPLIFILL_PARENDFUNC.Name = "APPLIFILL_PARENDFUNC"
        Me.APPLIFILL_PARENDFUNC.Tag = "TXTPARAM#NUM#1460#6#5##D1"
        resources.ApplyResources(Me.dispAPPLIFILL_ENDFUNC, "dispAPPLIFILL_ENDFUNC")
        Me.dispAPPLIFILL_ENDFUNC.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_ENDFUNC.Name = "dispAPPLIFILL_ENDFUNC"
        Me.dispAPPLIFILL_ENDFUNC.Tag = "E#5"
        resources.ApplyResources(Me.LabelAPPLIFILL_ENDFUNC, "LabelAPPLIFILL_ENDFUNC")
        Me.LabelAPPLIFILL_ENDFUNC.Name = "LabelAPPLIFILL_ENDFUNC"
        Me.LabelAPPLIFILL_ENDFUNC.Tag = "5"
        Me.APPLIFILL_ENDFUNC.DropDownWidth = 200
        Me.APPLIFILL_ENDFUNC.FormattingEnabled = True
        Me.APPLIFILL_ENDFUNC.Items.AddRange(New Object() {resources.GetString("APPLIFILL_ENDFUNC.Items"), resources.GetString("APPLIFILL_ENDFUNC.Items1"), resources.GetString("APPLIFILL_ENDFUNC.Items2"), resources.GetString("APPLIFILL_ENDFUNC.Items3"), resources.GetString("APPLIFILL_ENDFUNC.Items4")})
        resources.ApplyResources(Me.APPLIFILL_ENDFUNC, "APPLIFILL_ENDFUNC")
        Me.APPLIFILL_ENDFUNC.Name = "APPLIFILL_ENDFUNC"
        Me.APPLIFILL_ENDFUNC.Tag = "CMBPARAM#NUM#1459#5#0"
        resources.ApplyResources(Me.dispAPPLIFILL_ERRNEG, "dispAPPLIFILL_ERRNEG")
        Me.dispAPPLIFILL_ERRNEG.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_ERRNEG.Name = "dispAPPLIFILL_ERRNEG"
        Me.dispAPPLIFILL_ERRNEG.Tag = "E#4"
        resources.ApplyResources(Me.LabelAPPLIFILL_ERRNEG, "LabelAPPLIFILL_ERRNEG")
        Me.LabelAPPLIFILL_ERRNEG.Name = "LabelAPPLIFILL_ERRNEG"
        Me.LabelAPPLIFILL_ERRNEG.Tag = "4"
        resources.ApplyResources(Me.APPLIFILL_ERRNEG, "APPLIFILL_ERRNEG")
        Me.APPLIFILL_ERRNEG.Name = "APPLIFILL_ERRNEG"
        Me.APPLIFILL_ERRNEG.Tag = "TXTPARAM#2NUM#1457#4#0##D1"
        resources.ApplyResources(Me.dispAPPLIFILL_ERRPOS, "dispAPPLIFILL_ERRPOS")
        Me.dispAPPLIFILL_ERRPOS.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_ERRPOS.Name = "dispAPPLIFILL_ERRPOS"
        Me.dispAPPLIFILL_ERRPOS.Tag = "E#3"
        resources.ApplyResources(Me.LabelAPPLIFILL_ERRPOS, "LabelAPPLIFILL_ERRPOS")
        Me.LabelAPPLIFILL_ERRPOS.Name = "LabelAPPLIFILL_ERRPOS"
        Me.LabelAPPLIFILL_ERRPOS.Tag = "3"
        resources.ApplyResources(Me.APPLIFILL_ERRPOS, "APPLIFILL_ERRPOS")
        Me.APPLIFILL_ERRPOS.Name = "APPLIFILL_ERRPOS"
        Me.APPLIFILL_ERRPOS.Tag = "TXTPARAM#2NUM#1455#3#0##D1"
        resources.ApplyResources(Me.dispAPPLIFILL_ERRORTYPE, "dispAPPLIFILL_ERRORTYPE")
        Me.dispAPPLIFILL_ERRORTYPE.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_ERRORTYPE.Name = "dispAPPLIFILL_ERRORTYPE"
        Me.dispAPPLIFILL_ERRORTYPE.Tag = "E#2"
        resources.ApplyResources(Me.LabelAPPLIFILL_ERRORTYPE, "LabelAPPLIFILL_ERRORTYPE")
        Me.LabelAPPLIFILL_ERRORTYPE.Name = "LabelAPPLIFILL_ERRORTYPE"
        Me.LabelAPPLIFILL_ERRORTYPE.Tag = "2"
        Me.APPLIFILL_ERRORTYPE.DropDownWidth = 200
        Me.APPLIFILL_ERRORTYPE.FormattingEnabled = True
        Me.APPLIFILL_ERRORTYPE.Items.AddRange(New Object() {resources.GetString("APPLIFILL_ERRORTYPE.Items"), resources.GetString("APPLIFILL_ERRORTYPE.Items1")})
        resources.ApplyResources(Me.APPLIFILL_ERRORTYPE, "APPLIFILL_ERRORTYPE")
        Me.APPLIFILL_ERRORTYPE.Name = "APPLIFILL_ERRORTYPE"
        Me.APPLIFILL_ERRORTYPE.Tag = "CMBPARAM#NUM#1454#2#0"
        resources.ApplyResources(Me.dispAPPLIFILL_WAITTIME, "dispAPPLIFILL_WAITTIME")
        Me.dispAPPLIFILL_WAITTIME.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_WAITTIME.Name = "dispAPPLIFILL_WAITTIME"
        Me.dispAPPLIFILL_WAITTIME.Tag = "E#1"
        resources.ApplyResources(Me.LabelAPPLIFILL_WAITTIME, "LabelAPPLIFILL_WAITTIME")
        Me.LabelAPPLIFILL_WAITTIME.Name = "LabelAPPLIFILL_WAITTIME"
        Me.LabelAPPLIFILL_WAITTIME.Tag = "1"
        resources.ApplyResources(Me.APPLIFILL_WAITTIME, "APPLIFILL_WAITTIME")
        Me.APPLIFILL_WAITTIME.Name = "APPLIFILL_WAITTIME"
        Me.APPLIFILL_WAITTIME.Tag = "TXTPARAM#NUM#1453#1#0##D1"
        resources.ApplyResources(Me.TabDSRELAYS, "TabDSRELAYS")
        Me.TabDSRELAYS.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabDSRELAYS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabDSRELAYS.Controls.Add(Me.dispAPPLIFILL_RELENDCYCLE)
        Me.TabDSRELAYS.Controls.Add(Me.LabelAPPLIFILL_RELENDCYCLE)
        Me.TabDSRELAYS.Controls.Add(Me.APPLIFILL_RELENDCYCLE)
        Me.TabDSRELAYS.Controls.Add(Me.dispAPPLIFILL_RELUNLOAD)
        Me.TabDSRELAYS.Controls.Add(Me.LabelAPPLIFILL_RELUNLOAD)
        Me.TabDSRELAYS.Controls.Add(Me.APPLIFILL_RELUNLOAD)
        Me.TabDSRELAYS.Controls.Add(Me.dispAPPLIFILL_RELAYB)
        Me.TabDSRELAYS.Controls.Add(Me.LabelAPPLIFILL_RELAYB)
        Me.TabDSRELAYS.Controls.Add(Me.APPLIFILL_RELAYB)
        Me.TabDSRELAYS.Controls.Add(Me.dispAPPLIFILL_RELAYA)
        Me.TabDSRELAYS.Controls.Add(Me.LabelAPPLIFILL_RELAYA)
        Me.TabDSRELAYS.Controls.Add(Me.APPLIFILL_RELAYA)
        Me.TabDSRELAYS.Controls.Add(Me.dispAPPLIFILL_RELAYERROR)
        Me.TabDSRELAYS.Controls.Add(Me.LabelAPPLIFILL_RELAYERROR)
        Me.TabDSRELAYS.Controls.Add(Me.APPLIFILL_RELAYERROR)
        Me.TabDSRELAYS.Controls.Add(Me.dispAPPLIFILL_RELAYPAUSE)
        Me.TabDSRELAYS.Controls.Add(Me.LabelAPPLIFILL_RELAYPAUSE)
        Me.TabDSRELAYS.Controls.Add(Me.APPLIFILL_RELAYPAUSE)
        Me.TabDSRELAYS.Controls.Add(Me.dispAPPLIFILL_RELAYACTIVE)
        Me.TabDSRELAYS.Controls.Add(Me.LabelAPPLIFILL_RELAYACTIVE)
        Me.TabDSRELAYS.Controls.Add(Me.APPLIFILL_RELAYACTIVE)
        Me.TabDSRELAYS.Controls.Add(Me.dispAPPLIFILL_RELAYCOARSE)
        Me.TabDSRELAYS.Controls.Add(Me.LabelAPPLIFILL_RELAYCOARSE)
        Me.TabDSRELAYS.Controls.Add(Me.APPLIFILL_RELAYCOARSE)
        Me.TabDSRELAYS.Controls.Add(Me.dispAPPLIFILL_RELAYFINE)
        Me.TabDSRELAYS.Controls.Add(Me.LabelAPPLIFILL_RELAYFINE)
        Me.TabDSRELAYS.Controls.Add(Me.APPLIFILL_RELAYFINE)
        Me.TabDSRELAYS.Name = "TabDSRELAYS"
        resources.ApplyResources(Me.dispAPPLIFILL_RELENDCYCLE, "dispAPPLIFILL_RELENDCYCLE")
        Me.dispAPPLIFILL_RELENDCYCLE.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_RELENDCYCLE.Name = "dispAPPLIFILL_RELENDCYCLE"
        Me.dispAPPLIFILL_RELENDCYCLE.Tag = "E#9"
        resources.ApplyResources(Me.LabelAPPLIFILL_RELENDCYCLE, "LabelAPPLIFILL_RELENDCYCLE")
        Me.LabelAPPLIFILL_RELENDCYCLE.Name = "LabelAPPLIFILL_RELENDCYCLE"
        Me.LabelAPPLIFILL_RELENDCYCLE.Tag = "9"
        Me.APPLIFILL_RELENDCYCLE.DropDownWidth = 200
        Me.APPLIFILL_RELENDCYCLE.FormattingEnabled = True
        Me.APPLIFILL_RELENDCYCLE.Items.AddRange(New Object() {resources.GetString("APPLIFILL_RELENDCYCLE.Items"), resources.GetString("APPLIFILL_RELENDCYCLE.Items1"), resources.GetString("APPLIFILL_RELENDCYCLE.Items2"), resources.GetString("APPLIFILL_RELENDCYCLE.Items3"), resources.GetString("APPLIFILL_RELENDCYCLE.Items4")})
        resources.ApplyResources(Me.APPLIFILL_RELENDCYCLE, "APPLIFILL_RELENDCYCLE")
        Me.APPLIFILL_RELENDCYCLE.Name = "APPLIFILL_RELENDCYCLE"
        Me.APPLIFILL_RELENDCYCLE.Tag = "CMBPARAM#NUM#1491#9#0"
        resources.ApplyResources(Me.dispAPPLIFILL_RELUNLOAD, "dispAPPLIFILL_RELUNLOAD")
        Me.dispAPPLIFILL_RELUNLOAD.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_RELUNLOAD.Name = "dispAPPLIFILL_RELUNLOAD"
        Me.dispAPPLIFILL_RELUNLOAD.Tag = "E#8"
        resources.ApplyResources(Me.LabelAPPLIFILL_RELUNLOAD, "LabelAPPLIFILL_RELUNLOAD")
        Me.LabelAPPLIFILL_RELUNLOAD.Name = "LabelAPPLIFILL_RELUNLOAD"
        Me.LabelAPPLIFILL_RELUNLOAD.Tag = "8"
        Me.APPLIFILL_RELUNLOAD.DropDownWidth = 200
        Me.APPLIFILL_RELUNLOAD.FormattingEnabled = True
        Me.APPLIFILL_RELUNLOAD.Items.AddRange(New Object() {resources.GetString("APPLIFILL_RELUNLOAD.Items"), resources.GetString("APPLIFILL_RELUNLOAD.Items1"), resources.GetString("APPLIFILL_RELUNLOAD.Items2"), resources.GetString("APPLIFILL_RELUNLOAD.Items3"), resources.GetString("APPLIFILL_RELUNLOAD.Items4")})
        resources.ApplyResources(Me.APPLIFILL_RELUNLOAD, "APPLIFILL_RELUNLOAD")
        Me.APPLIFILL_RELUNLOAD.Name = "APPLIFILL_RELUNLOAD"
        Me.APPLIFILL_RELUNLOAD.Tag = "CMBPARAM#NUM#1490#8#0"
        resources.ApplyResources(Me.dispAPPLIFILL_RELAYB, "dispAPPLIFILL_RELAYB")
        Me.dispAPPLIFILL_RELAYB.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_RELAYB.Name = "dispAPPLIFILL_RELAYB"
        Me.dispAPPLIFILL_RELAYB.Tag = "E#7"
        resources.ApplyResources(Me.LabelAPPLIFILL_RELAYB, "LabelAPPLIFILL_RELAYB")
        Me.LabelAPPLIFILL_RELAYB.Name = "LabelAPPLIFILL_RELAYB"
        Me.LabelAPPLIFILL_RELAYB.Tag = "7"
        Me.APPLIFILL_RELAYB.DropDownWidth = 200
        Me.APPLIFILL_RELAYB.FormattingEnabled = True
        Me.APPLIFILL_RELAYB.Items.AddRange(New Object() {resources.GetString("APPLIFILL_RELAYB.Items"), resources.GetString("APPLIFILL_RELAYB.Items1"), resources.GetString("APPLIFILL_RELAYB.Items2"), resources.GetString("APPLIFILL_RELAYB.Items3"), resources.GetString("APPLIFILL_RELAYB.Items4")})
        resources.ApplyResources(Me.APPLIFILL_RELAYB, "APPLIFILL_RELAYB")
        Me.APPLIFILL_RELAYB.Name = "APPLIFILL_RELAYB"
        Me.APPLIFILL_RELAYB.Tag = "CMBPARAM#NUM#1469#7#0"
        resources.ApplyResources(Me.dispAPPLIFILL_RELAYA, "dispAPPLIFILL_RELAYA")
        Me.dispAPPLIFILL_RELAYA.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_RELAYA.Name = "dispAPPLIFILL_RELAYA"
        Me.dispAPPLIFILL_RELAYA.Tag = "E#6"
        resources.ApplyResources(Me.LabelAPPLIFILL_RELAYA, "LabelAPPLIFILL_RELAYA")
        Me.LabelAPPLIFILL_RELAYA.Name = "LabelAPPLIFILL_RELAYA"
        Me.LabelAPPLIFILL_RELAYA.Tag = "6"
        Me.APPLIFILL_RELAYA.DropDownWidth = 200
        Me.APPLIFILL_RELAYA.FormattingEnabled = True
        Me.APPLIFILL_RELAYA.Items.AddRange(New Object() {resources.GetString("APPLIFILL_RELAYA.Items"), resources.GetString("APPLIFILL_RELAYA.Items1"), resources.GetString("APPLIFILL_RELAYA.Items2"), resources.GetString("APPLIFILL_RELAYA.Items3"), resources.GetString("APPLIFILL_RELAYA.Items4")})
        resources.ApplyResources(Me.APPLIFILL_RELAYA, "APPLIFILL_RELAYA")
        Me.APPLIFILL_RELAYA.Name = "APPLIFILL_RELAYA"
        Me.APPLIFILL_RELAYA.Tag = "CMBPARAM#NUM#1468#6#0"
        resources.ApplyResources(Me.dispAPPLIFILL_RELAYERROR, "dispAPPLIFILL_RELAYERROR")
        Me.dispAPPLIFILL_RELAYERROR.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_RELAYERROR.Name = "dispAPPLIFILL_RELAYERROR"
        Me.dispAPPLIFILL_RELAYERROR.Tag = "E#5"
        resources.ApplyResources(Me.LabelAPPLIFILL_RELAYERROR, "LabelAPPLIFILL_RELAYERROR")
        Me.LabelAPPLIFILL_RELAYERROR.Name = "LabelAPPLIFILL_RELAYERROR"
        Me.LabelAPPLIFILL_RELAYERROR.Tag = "5"
        Me.APPLIFILL_RELAYERROR.DropDownWidth = 200
        Me.APPLIFILL_RELAYERROR.FormattingEnabled = True
        Me.APPLIFILL_RELAYERROR.Items.AddRange(New Object() {resources.GetString("APPLIFILL_RELAYERROR.Items"), resources.GetString("APPLIFILL_RELAYERROR.Items1"), resources.GetString("APPLIFILL_RELAYERROR.Items2"), resources.GetString("APPLIFILL_RELAYERROR.Items3"), resources.GetString("APPLIFILL_RELAYERROR.Items4")})
        resources.ApplyResources(Me.APPLIFILL_RELAYERROR, "APPLIFILL_RELAYERROR")
        Me.APPLIFILL_RELAYERROR.Name = "APPLIFILL_RELAYERROR"
        Me.APPLIFILL_RELAYERROR.Tag = "CMBPARAM#NUM#1467#5#0"
        resources.ApplyResources(Me.dispAPPLIFILL_RELAYPAUSE, "dispAPPLIFILL_RELAYPAUSE")
        Me.dispAPPLIFILL_RELAYPAUSE.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_RELAYPAUSE.Name = "dispAPPLIFILL_RELAYPAUSE"
        Me.dispAPPLIFILL_RELAYPAUSE.Tag = "E#4"
        resources.ApplyResources(Me.LabelAPPLIFILL_RELAYPAUSE, "LabelAPPLIFILL_RELAYPAUSE")
        Me.LabelAPPLIFILL_RELAYPAUSE.Name = "LabelAPPLIFILL_RELAYPAUSE"
        Me.LabelAPPLIFILL_RELAYPAUSE.Tag = "4"
        Me.APPLIFILL_RELAYPAUSE.DropDownWidth = 200
        Me.APPLIFILL_RELAYPAUSE.FormattingEnabled = True
        Me.APPLIFILL_RELAYPAUSE.Items.AddRange(New Object() {resources.GetString("APPLIFILL_RELAYPAUSE.Items"), resources.GetString("APPLIFILL_RELAYPAUSE.Items1"), resources.GetString("APPLIFILL_RELAYPAUSE.Items2"), resources.GetString("APPLIFILL_RELAYPAUSE.Items3"), resources.GetString("APPLIFILL_RELAYPAUSE.Items4")})
        resources.ApplyResources(Me.APPLIFILL_RELAYPAUSE, "APPLIFILL_RELAYPAUSE")
        Me.APPLIFILL_RELAYPAUSE.Name = "APPLIFILL_RELAYPAUSE"
        Me.APPLIFILL_RELAYPAUSE.Tag = "CMBPARAM#NUM#1466#4#0"
        resources.ApplyResources(Me.dispAPPLIFILL_RELAYACTIVE, "dispAPPLIFILL_RELAYACTIVE")
        Me.dispAPPLIFILL_RELAYACTIVE.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_RELAYACTIVE.Name = "dispAPPLIFILL_RELAYACTIVE"
        Me.dispAPPLIFILL_RELAYACTIVE.Tag = "E#3"
        resources.ApplyResources(Me.LabelAPPLIFILL_RELAYACTIVE, "LabelAPPLIFILL_RELAYACTIVE")
        Me.LabelAPPLIFILL_RELAYACTIVE.Name = "LabelAPPLIFILL_RELAYACTIVE"
        Me.LabelAPPLIFILL_RELAYACTIVE.Tag = "3"
        Me.APPLIFILL_RELAYACTIVE.DropDownWidth = 200
        Me.APPLIFILL_RELAYACTIVE.FormattingEnabled = True
        Me.APPLIFILL_RELAYACTIVE.Items.AddRange(New Object() {resources.GetString("APPLIFILL_RELAYACTIVE.Items"), resources.GetString("APPLIFILL_RELAYACTIVE.Items1"), resources.GetString("APPLIFILL_RELAYACTIVE.Items2"), resources.GetString("APPLIFILL_RELAYACTIVE.Items3"), resources.GetString("APPLIFILL_RELAYACTIVE.Items4")})
        resources.ApplyResources(Me.APPLIFILL_RELAYACTIVE, "APPLIFILL_RELAYACTIVE")
        Me.APPLIFILL_RELAYACTIVE.Name = "APPLIFILL_RELAYACTIVE"
        Me.APPLIFILL_RELAYACTIVE.Tag = "CMBPARAM#NUM#1465#3#0"
        resources.ApplyResources(Me.dispAPPLIFILL_RELAYCOARSE, "dispAPPLIFILL_RELAYCOARSE")
        Me.dispAPPLIFILL_RELAYCOARSE.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_RELAYCOARSE.Name = "dispAPPLIFILL_RELAYCOARSE"
        Me.dispAPPLIFILL_RELAYCOARSE.Tag = "E#2"
        resources.ApplyResources(Me.LabelAPPLIFILL_RELAYCOARSE, "LabelAPPLIFILL_RELAYCOARSE")
        Me.LabelAPPLIFILL_RELAYCOARSE.Name = "LabelAPPLIFILL_RELAYCOARSE"
        Me.LabelAPPLIFILL_RELAYCOARSE.Tag = "2"
        Me.APPLIFILL_RELAYCOARSE.DropDownWidth = 200
        Me.APPLIFILL_RELAYCOARSE.FormattingEnabled = True
        Me.APPLIFILL_RELAYCOARSE.Items.AddRange(New Object() {resources.GetString("APPLIFILL_RELAYCOARSE.Items"), resources.GetString("APPLIFILL_RELAYCOARSE.Items1"), resources.GetString("APPLIFILL_RELAYCOARSE.Items2"), resources.GetString("APPLIFILL_RELAYCOARSE.Items3"), resources.GetString("APPLIFILL_RELAYCOARSE.Items4")})
        resources.ApplyResources(Me.APPLIFILL_RELAYCOARSE, "APPLIFILL_RELAYCOARSE")
        Me.APPLIFILL_RELAYCOARSE.Name = "APPLIFILL_RELAYCOARSE"
        Me.APPLIFILL_RELAYCOARSE.Tag = "CMBPARAM#NUM#1463#2#0"
        resources.ApplyResources(Me.dispAPPLIFILL_RELAYFINE, "dispAPPLIFILL_RELAYFINE")
        Me.dispAPPLIFILL_RELAYFINE.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_RELAYFINE.Name = "dispAPPLIFILL_RELAYFINE"
        Me.dispAPPLIFILL_RELAYFINE.Tag = "E#1"
        resources.ApplyResources(Me.LabelAPPLIFILL_RELAYFINE, "LabelAPPLIFILL_RELAYFINE")
        Me.LabelAPPLIFILL_RELAYFINE.Name = "LabelAPPLIFILL_RELAYFINE"
        Me.LabelAPPLIFILL_RELAYFINE.Tag = "1"
        Me.APPLIFILL_RELAYFINE.DropDownWidth = 200
        Me.APPLIFILL_RELAYFINE.FormattingEnabled = True
        Me.APPLIFILL_RELAYFINE.Items.AddRange(New Object() {resources.GetString("APPLIFILL_RELAYFINE.Items"), resources.GetString("APPLIFILL_RELAYFINE.Items1"), resources.GetString("APPLIFILL_RELAYFINE.Items2"), resources.GetString("APPLIFILL_RELAYFINE.Items3"), resources.GetString("APPLIFILL_RELAYFINE.Items4")})
        resources.ApplyResources(Me.APPLIFILL_RELAYFINE, "APPLIFILL_RELAYFINE")
        Me.APPLIFILL_RELAYFINE.Name = "APPLIFILL_RELAYFINE"
        Me.APPLIFILL_RELAYFINE.Tag = "CMBPARAM#NUM#1464#1#0"
        resources.ApplyResources(Me.TabDSINPUTS, "TabDSINPUTS")
        Me.TabDSINPUTS.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabDSINPUTS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabDSINPUTS.Controls.Add(Me.dispAPPLIFILL_INPUTUNLOAD)
        Me.TabDSINPUTS.Controls.Add(Me.LabelAPPLIFILL_INPUTUNLOAD)
        Me.TabDSINPUTS.Controls.Add(Me.APPLIFILL_INPUTUNLOAD)
        Me.TabDSINPUTS.Controls.Add(Me.dispAPPLIFILL_INPUTBLOCK)
        Me.TabDSINPUTS.Controls.Add(Me.LabelAPPLIFILL_INPUTBLOCK)
        Me.TabDSINPUTS.Controls.Add(Me.APPLIFILL_INPUTBLOCK)
        Me.TabDSINPUTS.Controls.Add(Me.dispAPPLIFILL_INPUTCONTINUE)
        Me.TabDSINPUTS.Controls.Add(Me.LabelAPPLIFILL_INPUTCONTINUE)
        Me.TabDSINPUTS.Controls.Add(Me.APPLIFILL_INPUTCONTINUE)
        Me.TabDSINPUTS.Controls.Add(Me.dispAPPLIFILL_INPUTCANCEL)
        Me.TabDSINPUTS.Controls.Add(Me.LabelAPPLIFILL_INPUTCANCEL)
        Me.TabDSINPUTS.Controls.Add(Me.APPLIFILL_INPUTCANCEL)
        Me.TabDSINPUTS.Controls.Add(Me.dispAPPLIFILL_INPUTPAUSE)
        Me.TabDSINPUTS.Controls.Add(Me.LabelAPPLIFILL_INPUTPAUSE)
        Me.TabDSINPUTS.Controls.Add(Me.APPLIFILL_INPUTPAUSE)
        Me.TabDSINPUTS.Controls.Add(Me.dispAPPLIFILL_INPUTSTART)
        Me.TabDSINPUTS.Controls.Add(Me.LabelAPPLIFILL_INPUTSTART)
        Me.TabDSINPUTS.Controls.Add(Me.APPLIFILL_INPUTSTART)
        Me.TabDSINPUTS.Name = "TabDSINPUTS"
        resources.ApplyResources(Me.dispAPPLIFILL_INPUTUNLOAD, "dispAPPLIFILL_INPUTUNLOAD")
        Me.dispAPPLIFILL_INPUTUNLOAD.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_INPUTUNLOAD.Name = "dispAPPLIFILL_INPUTUNLOAD"
        Me.dispAPPLIFILL_INPUTUNLOAD.Tag = "E#6"
        resources.ApplyResources(Me.LabelAPPLIFILL_INPUTUNLOAD, "LabelAPPLIFILL_INPUTUNLOAD")
        Me.LabelAPPLIFILL_INPUTUNLOAD.Name = "LabelAPPLIFILL_INPUTUNLOAD"
        Me.LabelAPPLIFILL_INPUTUNLOAD.Tag = "6"
        Me.APPLIFILL_INPUTUNLOAD.DropDownWidth = 200
        Me.APPLIFILL_INPUTUNLOAD.FormattingEnabled = True
        Me.APPLIFILL_INPUTUNLOAD.Items.AddRange(New Object() {resources.GetString("APPLIFILL_INPUTUNLOAD.Items"), resources.GetString("APPLIFILL_INPUTUNLOAD.Items1"), resources.GetString("APPLIFILL_INPUTUNLOAD.Items2"), resources.GetString("APPLIFILL_INPUTUNLOAD.Items3")})
        resources.ApplyResources(Me.APPLIFILL_INPUTUNLOAD, "APPLIFILL_INPUTUNLOAD")
        Me.APPLIFILL_INPUTUNLOAD.Name = "APPLIFILL_INPUTUNLOAD"
        Me.APPLIFILL_INPUTUNLOAD.Tag = "CMBPARAM#NUM#1492#6#0"
        resources.ApplyResources(Me.dispAPPLIFILL_INPUTBLOCK, "dispAPPLIFILL_INPUTBLOCK")
        Me.dispAPPLIFILL_INPUTBLOCK.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_INPUTBLOCK.Name = "dispAPPLIFILL_INPUTBLOCK"
        Me.dispAPPLIFILL_INPUTBLOCK.Tag = "E#5"
        resources.ApplyResources(Me.LabelAPPLIFILL_INPUTBLOCK, "LabelAPPLIFILL_INPUTBLOCK")
        Me.LabelAPPLIFILL_INPUTBLOCK.Name = "LabelAPPLIFILL_INPUTBLOCK"
        Me.LabelAPPLIFILL_INPUTBLOCK.Tag = "5"
        Me.APPLIFILL_INPUTBLOCK.DropDownWidth = 200
        Me.APPLIFILL_INPUTBLOCK.FormattingEnabled = True
        Me.APPLIFILL_INPUTBLOCK.Items.AddRange(New Object() {resources.GetString("APPLIFILL_INPUTBLOCK.Items"), resources.GetString("APPLIFILL_INPUTBLOCK.Items1"), resources.GetString("APPLIFILL_INPUTBLOCK.Items2"), resources.GetString("APPLIFILL_INPUTBLOCK.Items3")})
        resources.ApplyResources(Me.APPLIFILL_INPUTBLOCK, "APPLIFILL_INPUTBLOCK")
        Me.APPLIFILL_INPUTBLOCK.Name = "APPLIFILL_INPUTBLOCK"
        Me.APPLIFILL_INPUTBLOCK.Tag = "CMBPARAM#NUM#1474#5#0"
        resources.ApplyResources(Me.dispAPPLIFILL_INPUTCONTINUE, "dispAPPLIFILL_INPUTCONTINUE")
        Me.dispAPPLIFILL_INPUTCONTINUE.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_INPUTCONTINUE.Name = "dispAPPLIFILL_INPUTCONTINUE"
        Me.dispAPPLIFILL_INPUTCONTINUE.Tag = "E#4"
        resources.ApplyResources(Me.LabelAPPLIFILL_INPUTCONTINUE, "LabelAPPLIFILL_INPUTCONTINUE")
        Me.LabelAPPLIFILL_INPUTCONTINUE.Name = "LabelAPPLIFILL_INPUTCONTINUE"
        Me.LabelAPPLIFILL_INPUTCONTINUE.Tag = "4"
        Me.APPLIFILL_INPUTCONTINUE.DropDownWidth = 200
        Me.APPLIFILL_INPUTCONTINUE.FormattingEnabled = True
        Me.APPLIFILL_INPUTCONTINUE.Items.AddRange(New Object() {resources.GetString("APPLIFILL_INPUTCONTINUE.Items"), resources.GetString("APPLIFILL_INPUTCONTINUE.Items1"), resources.GetString("APPLIFILL_INPUTCONTINUE.Items2"), resources.GetString("APPLIFILL_INPUTCONTINUE.Items3")})
        resources.ApplyResources(Me.APPLIFILL_INPUTCONTINUE, "APPLIFILL_INPUTCONTINUE")
        Me.APPLIFILL_INPUTCONTINUE.Name = "APPLIFILL_INPUTCONTINUE"
        Me.APPLIFILL_INPUTCONTINUE.Tag = "CMBPARAM#NUM#1473#4#0"
        resources.ApplyResources(Me.dispAPPLIFILL_INPUTCANCEL, "dispAPPLIFILL_INPUTCANCEL")
        Me.dispAPPLIFILL_INPUTCANCEL.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_INPUTCANCEL.Name = "dispAPPLIFILL_INPUTCANCEL"
        Me.dispAPPLIFILL_INPUTCANCEL.Tag = "E#3"
        resources.ApplyResources(Me.LabelAPPLIFILL_INPUTCANCEL, "LabelAPPLIFILL_INPUTCANCEL")
        Me.LabelAPPLIFILL_INPUTCANCEL.Name = "LabelAPPLIFILL_INPUTCANCEL"
        Me.LabelAPPLIFILL_INPUTCANCEL.Tag = "3"
        Me.APPLIFILL_INPUTCANCEL.DropDownWidth = 200
        Me.APPLIFILL_INPUTCANCEL.FormattingEnabled = True
        Me.APPLIFILL_INPUTCANCEL.Items.AddRange(New Object() {resources.GetString("APPLIFILL_INPUTCANCEL.Items"), resources.GetString("APPLIFILL_INPUTCANCEL.Items1"), resources.GetString("APPLIFILL_INPUTCANCEL.Items2"), resources.GetString("APPLIFILL_INPUTCANCEL.Items3")})
        resources.ApplyResources(Me.APPLIFILL_INPUTCANCEL, "APPLIFILL_INPUTCANCEL")
        Me.APPLIFILL_INPUTCANCEL.Name = "APPLIFILL_INPUTCANCEL"
        Me.APPLIFILL_INPUTCANCEL.Tag = "CMBPARAM#NUM#1472#3#0"
        resources.ApplyResources(Me.dispAPPLIFILL_INPUTPAUSE, "dispAPPLIFILL_INPUTPAUSE")
        Me.dispAPPLIFILL_INPUTPAUSE.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_INPUTPAUSE.Name = "dispAPPLIFILL_INPUTPAUSE"
        Me.dispAPPLIFILL_INPUTPAUSE.Tag = "E#2"
        resources.ApplyResources(Me.LabelAPPLIFILL_INPUTPAUSE, "LabelAPPLIFILL_INPUTPAUSE")
        Me.LabelAPPLIFILL_INPUTPAUSE.Name = "LabelAPPLIFILL_INPUTPAUSE"
        Me.LabelAPPLIFILL_INPUTPAUSE.Tag = "2"
        Me.APPLIFILL_INPUTPAUSE.DropDownWidth = 200
        Me.APPLIFILL_INPUTPAUSE.FormattingEnabled = True
        Me.APPLIFILL_INPUTPAUSE.Items.AddRange(New Object() {resources.GetString("APPLIFILL_INPUTPAUSE.Items"), resources.GetString("APPLIFILL_INPUTPAUSE.Items1"), resources.GetString("APPLIFILL_INPUTPAUSE.Items2"), resources.GetString("APPLIFILL_INPUTPAUSE.Items3")})
        resources.ApplyResources(Me.APPLIFILL_INPUTPAUSE, "APPLIFILL_INPUTPAUSE")
        Me.APPLIFILL_INPUTPAUSE.Name = "APPLIFILL_INPUTPAUSE"
        Me.APPLIFILL_INPUTPAUSE.Tag = "CMBPARAM#NUM#1471#2#0"
        resources.ApplyResources(Me.dispAPPLIFILL_INPUTSTART, "dispAPPLIFILL_INPUTSTART")
        Me.dispAPPLIFILL_INPUTSTART.BackColor = System.Drawing.Color.Transparent
        Me.dispAPPLIFILL_INPUTSTART.Name = "dispAPPLIFILL_INPUTSTART"
        Me.dispAPPLIFILL_INPUTSTART.Tag = "E#1"
        resources.ApplyResources(Me.LabelAPPLIFILL_INPUTSTART, "LabelAPPLIFILL_INPUTSTART")
        Me.LabelAPPLIFILL_INPUTSTART.Name = "LabelAPPLIFILL_INPUTSTART"
        Me.LabelAPPLIFILL_INPUTSTART.Tag = "1"
    End Sub
End Class
