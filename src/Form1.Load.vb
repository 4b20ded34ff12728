Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads, before the user can act. Each Checked change made here and
    ''' inside DataOpen can raise control events, and these run while bStartUpFlg is still True, so
    ''' recompute and FFT handlers that test the flag return at once.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' GetProcessesByName counts the current process as well, so a length above 1 means at
        ' least one other process with the same name is running.
        If System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess().ProcessName).Length > 1 Then
            ' The dialog reports that the program is already running. OK lets this second instance
            ' go on loading, and Cancel ends the whole application with End before any control is
            ' set up.
            If MsgBox("既に起動しています。" + vbCr + "このまま続けますか？Yes" + vbCr + "中止しますか？Cancel", MsgBoxStyle.OkCancel, "選択") = MsgBoxResult.Cancel Then
                End
            End If
        End If
        ' Passes 0 to SetBackColor in debug mode and 1 otherwise, so the two modes get different
        ' back colours.
        If isDebug Then SetBackColor(0) Else SetBackColor(1)
        ' These labels are coloured in pairs that share one colour: 25 with 32, 26 with 30 and 27
        ' with 29. Label28 has a colour of its own.
        Label25.BackColor = Color.FromArgb(&HFA, &HFA, &HFA)
        Label32.BackColor = Color.FromArgb(&HFA, &HFA, &HFA)
        Label26.BackColor = Color.FromArgb(&HEB, &HFF, &HD2)
        Label30.BackColor = Color.FromArgb(&HEB, &HFF, &HD2)
        Label27.BackColor = Color.FromArgb(&HFA, &HE6, &HE6)
        Label29.BackColor = Color.FromArgb(&HFA, &HE6, &HE6)
        Label28.BackColor = Color.LightCyan
        ' A negative Top places these controls above the visible client area. This hides them
        ' without changing Visible or Enabled, so code can still read and set them.
        Button1.Top = -100
        Button4.Top = -100
        CheckBox3.Top = -100
        ' In debug mode TextBox42 is made editable and shown at the right edge, and the
        ' restrictions in the Else branch are skipped.
        If isDebug Then
            CheckBox27.Checked = False
            TextBox42.ReadOnly = False
            ' Setting Left to the form width minus the box width lines the box's right edge up
            ' with the form's outer right edge.
            TextBox42.Left = Me.Width - TextBox42.Width
            TextBox42.Top = 190
            ' Starts debug sessions with this menu option checked. Other modes leave it at its
            ' designer state until DataOpen runs.
            RefrectionInBackingBToolStripMenuItem.Checked = True
            GroupBox4.Enabled = True
        Else
            ' These restrictions apply to every non-debug run, whatever the licence type.
            GroupBox5.Enabled = False
            ' Button1 is moved to -200 here, further up than the -100 set earlier in every mode.
            Button1.Top = -200
            Button4.Top = -100
            CheckBox18.Enabled = False
            CheckBox27.Enabled = False
            ' ToolStripMenuItem35 is disabled in every non-debug mode and stays enabled only in
            ' debug mode.
            ToolStripMenuItem35.Enabled = False
            ' A licence type that matches none of the four strings keeps only the restrictions set
            ' above this line. In the three paid types TextBox42 stays editable but is placed off
            ' the form.
            If sLicenseType = "AuthLicense" Then
                ' AuthLicense adds no menu restrictions beyond the common non-debug set. It only
                ' parks TextBox42 off the form.
                TextBox42.ReadOnly = False
                TextBox42.Top = -600
                TextBox42.Left = Me.Width - TextBox42.Width
            ElseIf sLicenseType = "JpLicense" Then
                TextBox42.ReadOnly = False
                TextBox42.Top = -600
                TextBox42.Left = Me.Width - TextBox42.Width
                ' JpLicense turns off the English menu item, so the user cannot switch language.
                EnglishToolStripMenuItem.Enabled = False
            ElseIf sLicenseType = "EnLicense" Then
                TextBox42.ReadOnly = False
                TextBox42.Top = -600
                TextBox42.Left = Me.Width - TextBox42.Width
                ' EnLicense is the mirror of JpLicense and turns off the Japanese menu item
                ' instead.
                JapaneseToolStripMenuItem.Enabled = False
            ElseIf sLicenseType = "FreeLicense" Then
                ' FreeLicense disables menu items, including wave loading and Save As, along with
                ' several buttons, check boxes and text boxes.
                ToolStripMenuItem19.Enabled = False
                ToolStripMenuItem15.Enabled = False
                ToolStripMenuItem12.Enabled = False
                ToolStripMenuItem13.Enabled = False
                LoadWaveToolStripMenuItem.Enabled = False
                SaveAsToolStripMenuItem.Enabled = False
                ToolStripMenuItem17.Enabled = False
                TextBox43.Enabled = False
                GroupBox3.Enabled = False
                CheckBox3.Top = -100
                ' CheckBox13 is the only control this branch enables rather than disables.
                CheckBox13.Enabled = True
                Button9.Enabled = False
                CheckBox10.Enabled = False 'Wave添加Checkbox
                Button10.Enabled = False
                Button3.Enabled = False
                Button7.Enabled = False
                CheckBox11.Enabled = False
                CheckBox15.Enabled = False
                TextBox38.Enabled = False
                TextBox39.Enabled = False
                TextBox41.Enabled = False
                ' Only the free licence makes TextBox42 read-only. The other licence types leave
                ' it editable.
                TextBox42.ReadOnly = True
                TextBox42.Top = -600
                TextBox42.Left = Me.Width - TextBox42.Width
                RefrectionInBackingBToolStripMenuItem.Enabled = False
                TextBox20.Enabled = False
                ' Label19 is hidden off the form only for the free licence.
                Label19.Top = -100
            End If
        End If
        ' The item order must match the Select Case in CalcFFT1, which maps index 0 to 9 onto XX,
        ' XCR, XIP, XOP, XDO, XCO, XDI, XXI, XII and XAI. It must also keep the split at index 5
        ' between transmit and receive data. Inserting or reordering items changes which array is
        ' transformed.
        ListBox1.Items.Clear()
        ' Each line adds two items, so ten entries are added in all, at indices 0 to 9.
        ListBox1.Items.Add("Source") : ListBox1.Items.Add("Ro*Co Intg.")
        ListBox1.Items.Add("Pressure inside") : ListBox1.Items.Add("Out.X'tal")
        ListBox1.Items.Add("Out.Delay") : ListBox1.Items.Add("Out.Couplant")
        ListBox1.Items.Add("Input to Delay") : ListBox1.Items.Add("Input to X'tal")
        ListBox1.Items.Add("Charge") : ListBox1.Items.Add("Amp.In/Out")
        ' ListBox2 repeats the ListBox1 items in the same order.
        ListBox2.Items.Clear()
        ListBox2.Items.Add("Source") : ListBox2.Items.Add("Ro*Co Intg.")
        ListBox2.Items.Add("Pressure inside") : ListBox2.Items.Add("Out.X'tal")
        ListBox2.Items.Add("Out.Delay") : ListBox2.Items.Add("Out.Couplant")
        ListBox2.Items.Add("Input to Delay") : ListBox2.Items.Add("Input to X'tal")
        ListBox2.Items.Add("Charge") : ListBox2.Items.Add("Amp.In/Out")
        ' ListBox1 starts on Source and ListBox2 on the last item, Amp.In/Out.
        ListBox1.SelectedIndex = 0 : ListBox2.SelectedIndex = 9
        ' Each entry has the form Name:value,note. Many names appear twice, once with ON and once
        ' with OFF. The list ends with "End:," and is hidden from view.
        ListBox5.Items.Clear()
        ' Entries without a colon, such as this one and the dashed lines, are section headings
        ' with no value.
        ListBox5.Items.Add("---Source--")
        ListBox5.Items.Add("Step:ON,Step Function")
        ListBox5.Items.Add("Sqrt:ON,Square Function")
        ListBox5.Items.Add("Cos:ON, Cosine Function")
        ListBox5.Items.Add("Sin:ON, Sin Function")
        ListBox5.Items.Add("Burst:ON,Burst Function")
        ' Unlike the ON/OFF switches, this entry carries a number as its value.
        ListBox5.Items.Add("Duty:0.500,Squart")
        ListBox5.Items.Add("ExpSin:ON,Exponential Sin Func.")
        ListBox5.Items.Add("Gauss:ON,Gaussian Sin Func.")
        ListBox5.Items.Add("Sqrt:ON,Square Function")
        ListBox5.Items.Add("Chirp:ON,Chirp Func.")
        ListBox5.Items.Add("CSin:ON,Sine Chirp Func.")
        ListBox5.Items.Add("White:ON,White Noise")
        ListBox5.Items.Add("Pink:ON,Pink Noise")
        ListBox5.Items.Add("N:00,")
        ListBox5.Items.Add("Tau:00,")
        ListBox5.Items.Add("trf:0.02,")
        ListBox5.Items.Add("try:0.02,")
        ListBox5.Items.Add("Zoff:ON,")
        ListBox5.Items.Add("Zoff:OFF,")
        ListBox5.Items.Add("Zofft:0.1,")
        ListBox5.Items.Add("Zo*Co:0.159, Sink")
        ListBox5.Items.Add("Zo*Co2:0.159, Source")
        ListBox5.Items.Add("UseZo*Co2:ON,")
        ListBox5.Items.Add("Co*Zin:0.159,")
        ListBox5.Items.Add("UseCableT:ON,")
        ListBox5.Items.Add("UseCableT:OFF,")
        ListBox5.Items.Add("CableTI:0.1, refrection % In")
        ListBox5.Items.Add("CableTO:0.1, refrection % Out")
        ListBox5.Items.Add("CableTL:7, cable length")
        ListBox5.Items.Add("UseCableR:ON,")
        ListBox5.Items.Add("UseCableR:OFF,")
        ListBox5.Items.Add("CableRI:0.1, refrection % In")
        ListBox5.Items.Add("CableRO:0.1, refrection % Out")
        ListBox5.Items.Add("CableRL:5, cable length")
        ListBox5.Items.Add("CurrentLimit:ON,")
        ListBox5.Items.Add("CurrentLimit:OFF,")
        ListBox5.Items.Add("StrtSatulation:0.2,")
        ListBox5.Items.Add("SatulationPeek:0.4,")
        ListBox5.Items.Add("DrvDuty:ON,")
        ListBox5.Items.Add("DrvDuty:OFF,")
        ListBox5.Items.Add("DrvDutyTerm:0.1,")
        ListBox5.Items.Add("DrvDutyTimeConst:2,")
        ListBox5.Items.Add("SourceInteg:ON,")
        ListBox5.Items.Add("SourceInteg:OFF,")
        ListBox5.Items.Add("OverShoot:ON,")
        ListBox5.Items.Add("OverShoot:OFF,")
        ListBox5.Items.Add("OverShootVal:0.3,")
        ListBox5.Items.Add("AbsorbKB:ON, Absorb Kick Back")
        ListBox5.Items.Add("AbsorbKB:OFF,")
        ListBox5.Items.Add("AbsorbPos:0.8,Pos.Absorb Level")
        ListBox5.Items.Add("AbsorbNeg:0.8,Neg.Absorb Level")
        ListBox5.Items.Add("--Calc.and Disp.---")
        ListBox5.Items.Add("Repeat:15,")
        ListBox5.Items.Add("Add:ON,Add Graphs")
        ListBox5.Items.Add("Add:OFF,Add Graphs")
        ListBox5.Items.Add("NoComment:ON,")
        ListBox5.Items.Add("NoComment:OFF,")
        ListBox5.Items.Add("DispWidth:15,")
        ListBox5.Items.Add("LageScale:1,")
        ListBox5.Items.Add("Delay:1,Display Delay")
        ListBox5.Items.Add("LOG/LIN:ON,")
        ListBox5.Items.Add("LOG/LIN:OFF,")
        ListBox5.Items.Add("FFT:ON,")
        ListBox5.Items.Add("FFT:OFF,")
        ListBox5.Items.Add("vs:ON,")
        ListBox5.Items.Add("vs:OFF,")
        ListBox5.Items.Add("X:ON,")
        ListBox5.Items.Add("X:OFF,")
        ListBox5.Items.Add("ZvsPeek:ON,")
        ListBox5.Items.Add("ZvsPeek:OFF,")
        ListBox5.Items.Add("ABS:ON,")
        ListBox5.Items.Add("ABS:OFF,")
        ListBox5.Items.Add("AutoGainY:ON,")
        ListBox5.Items.Add("AutoGainN:ON,")
        ListBox5.Items.Add("bestZ:ON,")
        ListBox5.Items.Add("bestZ:OFF,")
        ListBox5.Items.Add("ThvsPeek:ON,")
        ListBox5.Items.Add("ThvsPeek:OFF,")
        ListBox5.Items.Add("AddBackR:ON,Back refrection form ")
        ListBox5.Items.Add("AddBackR:OFF, Rec.Transducer")
        ListBox5.Items.Add("AddBackT:ON,Back refrection form ")
        ListBox5.Items.Add("AddBackT:OFF, T'mitTransducer")
        ListBox5.Items.Add("---Materials--")
        ListBox5.Items.Add("Use2nd:ON,diffrent material")
        ListBox5.Items.Add("Use2nd:OFF, for Rcv.")
        ListBox5.Items.Add("UseAll:ON,")
        ListBox5.Items.Add("UseAll:OFF,")
        ListBox5.Items.Add("UseDelay:ON,")
        ListBox5.Items.Add("UseDelay:OFF,")
        ListBox5.Items.Add("NotUse:ON,")
        ListBox5.Items.Add("NotUse:OFF,")
        ListBox5.Items.Add("DiffX:ON,Diff.X'tal")
        ListBox5.Items.Add("DiffX:OFF,  for Receive")
        ListBox5.Items.Add("DiffD:ON,Diff.Delay")
        ListBox5.Items.Add("DiffD:OFF,  for Receive")
        ListBox5.Items.Add("DiffC:ON,Diff.Couplant")
        ListBox5.Items.Add("DiffC:OFF,  for Receive")
        ListBox5.Items.Add("IdealDamper:ON,")
        ListBox5.Items.Add("IdealDamper:OFF,")
        ListBox5.Items.Add("IdealDamper2:ON,")
        ListBox5.Items.Add("IdealDamper2:OFF,")
        ListBox5.Items.Add("DamperVelo:1000,")
        ListBox5.Items.Add("DamperZ:10,")
        ListBox5.Items.Add("DamperTh:5,")
        ListBox5.Items.Add("DamperZ2:10,")
        ListBox5.Items.Add("DamperTh2:5,")
        ListBox5.Items.Add("XtalVelo:3000,")
        ListBox5.Items.Add("XtalZ:19,")
        ListBox5.Items.Add("XtalZ2:11,")
        ListBox5.Items.Add("XtalTh:0.50,")
        ListBox5.Items.Add("XtalTh2:0.10,")
        ListBox5.Items.Add("DelayZ:2.3,")
        ListBox5.Items.Add("DelayZ2:2.3,")
        ListBox5.Items.Add("DelayTh:0.5,")
        ListBox5.Items.Add("DelayTh2:0.01,")
        ListBox5.Items.Add("ElectZ:25.0,")
        ListBox5.Items.Add("ElectZ2:25.0,")
        ListBox5.Items.Add("ElectTh:0.01,")
        ListBox5.Items.Add("ElectTh2:0.005,")
        ListBox5.Items.Add("UseElectrode:ON,")
        ListBox5.Items.Add("UseElectrode:OFF,")
        ListBox5.Items.Add("CouplantVelo:1500,")
        ListBox5.Items.Add("CouplantZ:1.5,")
        ListBox5.Items.Add("CouplantZ2:1.5,")
        ListBox5.Items.Add("CouplantTh:0.02,")
        ListBox5.Items.Add("CouplantTh2:0.02,")
        ListBox5.Items.Add("ObjectVelo:5900,")
        ListBox5.Items.Add("ObjectZ:46,")
        ListBox5.Items.Add("ObjectTh:3,")
        ListBox5.Items.Add("QualityF:ON, Quality Factor")
        ListBox5.Items.Add("QualityF:OFF, of X'tal")
        ListBox5.Items.Add("Qfactor:5, Q value")
        ListBox5.Items.Add("PoisonT:ON, Poison/Std.")
        ListBox5.Items.Add("PoisonT:OFF, for X'mit")
        ListBox5.Items.Add("VelDistT:0.2, Dist.value")
        ListBox5.Items.Add("PoisonR:ON, Poison/Std.")
        ListBox5.Items.Add("PoisonR:OFF, for Rcv.")
        ListBox5.Items.Add("VelDistR:0.2, Dist.value")
        ListBox5.Items.Add("XtaslDist:ON, Distribution")
        ListBox5.Items.Add("XtaslDist:OFF, Calc.in Xtal")
        ListBox5.Items.Add("VelDistX:0.1,Dst val in Xtal")
        ListBox5.Items.Add("-----")
        ListBox5.Items.Add("ATT:ON,Distributed Attenuation")
        ListBox5.Items.Add("ATT:OFF,  in Object")
        ListBox5.Items.Add("ATT1:0.01,")
        ListBox5.Items.Add("ATT2:0.01,")
        ListBox5.Items.Add("ATT%:0.02,")
        ListBox5.Items.Add("-----")
        ListBox5.Items.Add("Delay/Coup:ON,")
        ListBox5.Items.Add("Delay/Coup:OFF,")
        ListBox5.Items.Add("Dfrt:ON,")
        ListBox5.Items.Add("Dfrt:OFF,")
        ListBox5.Items.Add("DisplayGraphs:ON,")
        ListBox5.Items.Add("DisplayGraphs:OFF,")
        ListBox5.Items.Add("IdealCondition:ON,")
        ListBox5.Items.Add("IdealCondition:OFF,")
        ListBox5.Items.Add("--Distributions---")
        ListBox5.Items.Add("Binom:00,")
        ListBox5.Items.Add("StdDist:00,")
        ListBox5.Items.Add("Boltmann:00,")
        ListBox5.Items.Add("Boltmann2:00,")
        ListBox5.Items.Add("Poisson:00,")
        ListBox5.Items.Add("MatRatio:00,")
        ListBox5.Items.Add("-----")
        ' This entry's value has a second colon inside it, unlike the other entries.
        ListBox5.Items.Add("Wait:00:00,")
        ListBox5.Items.Add("FFTinh:00,")
        ListBox5.Items.Add("Shift2nd:00,")
        ListBox5.Items.Add("SourceAsRec:ON,Use Source wave As")
        ListBox5.Items.Add("SourceAsRec:OFF, Receiver input")
        ListBox5.Items.Add("CalcAndDisp:ON,")
        ListBox5.Items.Add("End:,")
        ' Hide removes only the on-screen list. The items stay in ListBox5.Items and code can
        ' still read them.
        ListBox5.Hide()
        ' Entries read "name : velocity m/S impedance MRayls". Lines made of dashes are group
        ' headings and Above/Bellow come first.
        ListBox3.Items.Clear()
        ListBox3.Items.Add("Above  :Same as above")
        ListBox3.Items.Add("Bellow :Same as Bellow")
        ListBox3.Items.Add("----X'tal/Damper----------")
        ListBox3.Items.Add("W-damper H:1400m/S 18.0MRayls")
        ListBox3.Items.Add("W-damper M:1100m/S 13.5MRayls")
        ListBox3.Items.Add("W-damper L: 850m/S 10.5MRayls")
        ListBox3.Items.Add("W-damper S:2000m/S  6.0MRayls")
        ListBox3.Items.Add("C-3 PZT 1900:4920m/S 37.4MRayls")
        ListBox3.Items.Add("M-6 Pt850:4460m/S 30.9MRayls")
        ListBox3.Items.Add("K83 650 : 5480m/S 24.7MRayls")
        ListBox3.Items.Add("C-9 PZT 25:2780m/S 21.5MRayls")
        ListBox3.Items.Add("K85 15  : 3350m/S 19.1MRayls")
        ListBox3.Items.Add("K81 15  : 3050m/S 18.9MRayls")
        ListBox3.Items.Add("F-100 20: 3260m/S 18.6MRayls")
        ListBox3.Items.Add("Crystal : 5720m/S 15.2MRayls")
        ListBox3.Items.Add("Pt0-3   : 2000m/S 10MRayls")
        ListBox3.Items.Add("PZT1-3  : 2800m/S  9.5MRayls")
        ListBox3.Items.Add("PVDF    : 1900m/S  3.4MRayls")
        ListBox3.Items.Add("PVDCN/VAC:2500m/S  3.2MRayls")
        ListBox3.Items.Add("-------- Metal -------------")
        ' The name part of this entry contains a full-width space, so its columns do not line up
        ' with the entries next to it.
        ListBox3.Items.Add("W    　 : 5460m/S 104.3MRayls")
        ListBox3.Items.Add("WC      : 6800m/S 90MRayls")
        ListBox3.Items.Add("Steel   : 5920m/S 46MRayls")
        ListBox3.Items.Add("Gold    : 3240m/S 62.5MRayls")
        ListBox3.Items.Add("Cupper  : 4700m/S 41.8MRayls")
        ListBox3.Items.Add("Silver  : 3600m/S 37.8MRayls")
        ListBox3.Items.Add("AL2O3   : 9000m/S 33.2MRayls")
        ListBox3.Items.Add("BS      : 3600m/S 30.6MRayls")
        ListBox3.Items.Add("Pb      : 2160m/S 24.5MRayls")
        ListBox3.Items.Add("Tin     : 3364m/S 24.2MRayls")
        ListBox3.Items.Add("Si(100) : 7492m/S 17.4MRayls")
        ListBox3.Items.Add("AL      : 6420m/S 17.3MRayls")
        ListBox3.Items.Add("Tin Solder: 3200m/S 23.4MRayls")
        ListBox3.Items.Add("Na      : 2400m/S 2.2MRayls")
        ListBox3.Items.Add("---- Plastics,Rubber -----")
        ListBox3.Items.Add("PBI     : 2925m/S  3.8MRayls")
        ListBox3.Items.Add("PEEK    : 2600m/S  3.4MRayls")
        ListBox3.Items.Add("Acrylic : 2730m/S  3.2MRayls")
        ListBox3.Items.Add("ULTEM   : 2467m/S  3.15MRayls")
        ListBox3.Items.Add("U       : 2300m/S  2.76MRayls")
        ListBox3.Items.Add("Flax    : 2200m/S  2.2MRayls")
        ListBox3.Items.Add("HDPS    : 2325m/S  1.21MRayls")
        ListBox3.Items.Add("UPE     : 2100m/S  1.05MRayls")
        ListBox3.Items.Add("EP Rubber:1500m/S  1.35MRayls")
        ListBox3.Items.Add("---Composite/Natural Material---")
        ListBox3.Items.Add("Track Bed Ballast:6200m/S 17.5MRayls")
        ListBox3.Items.Add("Marble  : 6100m/S 16MRayls")
        ListBox3.Items.Add("FlintGlass: 4260m/S 15.3MRayls")
        ListBox3.Items.Add("Sillica Glass: 5960m/S 13.2MRayls")
        ListBox3.Items.Add("Concreet H: 5400m/S 13.5MRayls")
        ListBox3.Items.Add("Mortar25%W: 4600m/S 9.2MRayls")
        ListBox3.Items.Add("Pyrex   : 5640m/S 12.6MRayls")
        ListBox3.Items.Add("Concreet : 4000m/S 9.6MRayls")
        ListBox3.Items.Add("Graphite : 2480m/S  4.2MRayls")
        ListBox3.Items.Add("SK36 Brick: 2300m/S  3.57MRayls")
        ListBox3.Items.Add("Pink Brick : 960m/S  1.5MRayls")
        ListBox3.Items.Add("Cork     :  500m/S  0.1MRayls")
        ListBox3.Items.Add("-------- Liquid -------------")
        ListBox3.Items.Add("Mercury : 1451m/S 19.7MRayls")
        ListBox3.Items.Add("HIGHZ   : 3637m/S  3.96MRayls")
        ListBox3.Items.Add("Sonycoat : 2400m/S  2.7MRayls")
        ListBox3.Items.Add("Glycerin : 1920m/S  2.5MRayls")
        ListBox3.Items.Add("Na 200degC: 2400m/S  2.35MRayls")
        ListBox3.Items.Add("SOUNDSAFE: 1650m/S  1.8MRayls")
        ListBox3.Items.Add("Water20℃: 1480m/S  1.48MRayls")
        ListBox3.Items.Add("PYLOGEL  : 1200m/S  1.32MRayls")
        ListBox3.Items.Add("Light Oil: 1324m/S  1.07MRayls")
        ListBox3.Items.Add("Silicon Oil:1000m/S  0.95MRayls")
        ListBox3.Items.Add("-------- Gas -------------")
        ListBox3.Items.Add("Cl2     : 200m/S  0.0007MRayls")
        ListBox3.Items.Add("Air     : 332m/S  0.0004MRayls")
        ListBox3.Items.Add("H2      : 1300m/S  0.0001MRayls")
        ' Like ListBox5, this list is filled but hidden. The data stays available through its
        ' Items collection.
        ListBox3.Hide()
        ' The entries are identifiers, ten of which are the arrays CalcFFT1 can copy from: XX,
        ' XCR, XIP, XOP, XDO, XCO, XDI, XXI, XII and XAI. The list is left visible.
        ListBox4.Items.Clear()
        ListBox4.Items.Add("XXX")
        ListBox4.Items.Add("XXY")
        ListBox4.Items.Add("XEXT")
        ListBox4.Items.Add("XF")
        ListBox4.Items.Add("XX")
        ListBox4.Items.Add("XCR")
        ListBox4.Items.Add("XIP")
        ListBox4.Items.Add("XOP")
        ListBox4.Items.Add("XTB")
        ListBox4.Items.Add("BTX")
        ListBox4.Items.Add("XDO")
        ListBox4.Items.Add("XCO")
        ListBox4.Items.Add("XCI")
        ListBox4.Items.Add("XDI")
        ListBox4.Items.Add("XXI")
        ListBox4.Items.Add("XII")
        ListBox4.Items.Add("XAI")
        ListBox4.Items.Add("XFsp")
        ListBox4.Items.Add("XFx")
        ListBox4.Items.Add("XFy")
        ListBox4.Items.Add("XFx2")
        ListBox4.Items.Add("XFy2")
        ListBox4.Items.Add("DSTR")
        Dim WMIService As Object
        Dim NetItm As Object
        Dim Query As String '実行するクエリ
        Query = "SELECT * FROM Win32_NetworkAdapter " _
              & "WHERE MACAddress IS NOT NULL"
        WMIService = GetObject("winmgmts:")
        For Each NetItm In WMIService.ExecQuery(Query)
        Next
        ' Called with 150 before the saved settings are read, so DataOpen runs against the
        ' adjusted form.
        Call FormSizePosAdjust(150)
        Me.Text = Me.Text + "  (C)Fabrikam Corporation"
        ' The settings path is built from Environment.CurrentDirectory, not from the program's
        ' folder. Which Last.ini is read therefore depends on the working directory when the
        ' program starts.
        Call DataOpen("STATUS", Environment.CurrentDirectory + "\Last.ini")
        ' If none of these radio buttons is checked after the settings are read, RadioButton1 is
        ' used as the default.
        If (RadioButton1.Checked Or RadioButton2.Checked Or RadioButton3.Checked Or RadioButton4.Checked _
            Or RadioButton5.Checked Or RadioButton10.Checked Or RadioButton11.Checked Or RadioButton12.Checked _
            Or RadioButton13.Checked Or RadioButton14.Checked Or RadioButton15.Checked Or RadioButton16.Checked _
            Or RadioButton22.Checked Or RadioButton33.Checked) = False Then
            ' This default is applied after DataOpen, so a choice restored from the settings file
            ' wins over it.
            RadioButton1.Checked = True
        End If
        ' Set after DataOpen, so CheckBox2 starts checked every time, whatever value the settings
        ' file held.
        CheckBox2.Checked = True
        ' Button2_Click and CalcFFT1 return at once while bStartUpFlg is True. Clearing it must
        ' stay the last step, so the Checked changes made above cannot start a recompute or an FFT
        ' through those handlers.
        bStartUpFlg = False
    End Sub

    ''' <summary>
    ''' Starts a full recompute when Button2 is clicked, or when a Click is raised on it from code.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Guard for the startup phase, when Form1_Load is still setting controls and loading
        ' settings.
        If bStartUpFlg = True Then Exit Sub
        ' Clears bLoaded2Kdata and sets Old_Max_XX back to 1 before every recompute, so
        ' CalcAndDisp does not start from values left by an earlier run.
        bLoaded2Kdata = False : Old_Max_XX = 1
        ' CalcAndDisp runs only after both resets above, so its first comparison against
        ' Old_Max_XX starts from 1.
        Call CalcAndDisp()
    End Sub

    ''' <summary>
    ''' Takes the waveform chosen in ListBox1, which is NoOfDataOfOneWave * nRep samples long, and
    ''' zero-pads it to a power-of-two length. It then applies the selected window, transforms it,
    ''' and stores the magnitude spectrum in FFT1sp. The arrays FFT1x, FFT1y and FFT1sp, and the
    ''' length FFTN, are shared with the rest of the form. bFFT1Calced is set only when a transform
    ''' has actually run.
    ''' </summary>
    Private Sub CalcFFT1()
        Dim idx As Integer, nRep As Integer, FFTNum As Integer, j As Integer
        If bStartUpFlg Then Exit Sub
        ' Indices below 5 are transmit-side waves and above 5 are receive-side waves. Index 5
        ' (Out.Couplant) is accepted when either bXmitDataCalculated or bRcvDataAvailable is set.
        If ListBox1.SelectedIndex > 5 Then
            ' Receive-side waves need bRcvDataCalculated, while index 5 tests bRcvDataAvailable
            ' instead. The two flags gate different cases.
            If bRcvDataCalculated = False Then Exit Sub
        ElseIf ListBox1.SelectedIndex < 5 Then
            If bXmitDataCalculated = False Then Exit Sub
        Else
            If (bXmitDataCalculated Or bRcvDataAvailable) = False Then Exit Sub
        End If
        idx = 7
        ' The repeat count comes from TextBox15 through Val. Text that is not numeric gives 0,
        ' which makes the sample count 0. The search loop then runs down to idx 4 and no transform
        ' is done.
        nRep = Val(TextBox15.Text)
        idx = 16
        ' Example: with NoOfDataOfOneWave 1000 and nRep 15, N is 15000. The test 2^16 = 65536
        ' fails, as do 2^15 and 2^14 = 16384, and 2^13 = 8192 < 15000 ends the loop with idx 13.
        ' For N above 65536 the first test passes at once and idx stays 16.
        Do
            ' Finds the largest idx from 16 down to 5 with 2^idx below the sample count N, so
            ' 2^(idx+1) is the smallest power of two not below N.
            If 2 ^ idx < CInt(NoOfDataOfOneWave * nRep) Then
                ' The exit leaves idx at the first power that passed. Only the Loop While
                ' condition can lower idx below 5.
                Exit Do
            End If
            ' Counting down, rather than up, makes the first hit the largest power of two below N.
            idx = idx - 1
        Loop While idx >= 5
        ' The loop leaves idx at 4 when N is 64 or less. In that case no transform runs and
        ' bFFT1Calced keeps its earlier value.
        If idx >= 6 Then
            ' The ^ operator yields a Double that is converted to Integer. In the example above,
            ' idx 13 gives FFTNum = 2^14 = 16384, which covers the 15000 samples. The smallest
            ' length reached here is 2^7 = 128, when idx is 6.
            FFTNum = 2 ^ (idx + 1)
            ' FFTN keeps the length of the most recent transform for use outside this routine.
            FFTN = FFTNum
            ' j is the number of samples copied into FFT1x. FFTNum is at least j, so the transform
            ' length covers the whole copied waveform.
            j = NoOfDataOfOneWave * nRep
            ' Zeroing both arrays over the full FFTNum length makes the samples after index j zero
            ' padding and the imaginary part zero. FFT1x and FFT1y must hold at least FFTNum
            ' elements, or Array.Clear throws.
            Array.Clear(FFT1y, 0, FFTNum) : Array.Clear(FFT1x, 0, FFTNum)
            ' Case Else also covers SelectedIndex -1, when nothing is selected, and falls back to
            ' the source wave XX.
            Select Case ListBox1.SelectedIndex
                ' Array.Copy takes the first j samples from the start of the chosen array. Every
                ' source array must hold at least j elements, or the copy throws.
                Case 0 : Array.Copy(XX, FFT1x, j)
                Case 1 : Array.Copy(XCR, FFT1x, j)
                Case 2 : Array.Copy(XIP, FFT1x, j)
                Case 3 : Array.Copy(XOP, FFT1x, j)
                Case 4 : Array.Copy(XDO, FFT1x, j)
                Case 5 : Array.Copy(XCO, FFT1x, j)
                Case 6 : Array.Copy(XDI, FFT1x, j)
                Case 7 : Array.Copy(XXI, FFT1x, j)
                Case 8 : Array.Copy(XII, FFT1x, j)
                Case 9 : Array.Copy(XAI, FFT1x, j)
                Case Else : Array.Copy(XX, FFT1x, j)
            End Select
            ' Any FFTwinType other than Hamming or Hanning applies no window before the transform.
            If FFTwinType = "Hamming" Then
                ' The window routines receive FFTNum, the padded length, not j, the number of
                ' copied samples.
                Call windHamming(FFT1x, FFT1y, FFTNum)
            ElseIf FFTwinType = "Hanning" Then
                Call windHanning(FFT1x, FFT1y, FFTNum)
            End If
            ' Runs on the windowed data over the full FFTNum length. The final argument is passed
            ' as -1.
            Call calcFFT(FFT1x, FFT1y, FFTNum, -1)
            ' Only the first FFTNum / 2 magnitudes go to FFT1sp. For real input the upper half of
            ' the spectrum mirrors the lower half.
            Call calcAbs(FFT1x, FFT1y, FFT1sp, FFTNum / 2)
            ' Set only after the spectrum is stored. An early exit above leaves whatever value the
            ' flag had before.
            bFFT1Calced = True
        End If
    End Sub
End Class
