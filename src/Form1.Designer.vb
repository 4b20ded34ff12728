Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ＦｉｌｅToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ＨｅｌｐToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DalriNexCoLtdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadWaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton



    'NOTE: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Process1 = New System.Diagnostics.Process()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.TextBox33 = New System.Windows.Forms.TextBox()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.ShowControlTextTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefrectionInBackingBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton19 = New System.Windows.Forms.RadioButton()
        Me.RadioButton18 = New System.Windows.Forms.RadioButton()
        Me.RadioButton17 = New System.Windows.Forms.RadioButton()
        Me.TextBox44 = New System.Windows.Forms.TextBox()
        Me.RadioButton20 = New System.Windows.Forms.RadioButton()
        Me.RadioButton21 = New System.Windows.Forms.RadioButton()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.RadioButton22 = New System.Windows.Forms.RadioButton()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.HammingHanningHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.RadioButton24 = New System.Windows.Forms.RadioButton()
        Me.RadioButton23 = New System.Windows.Forms.RadioButton()
        Me.RadioButton25 = New System.Windows.Forms.RadioButton()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.ReceveOnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CRToCoZinToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ZoRLCdataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RadioButton32 = New System.Windows.Forms.RadioButton()
        Me.RadioButton31 = New System.Windows.Forms.RadioButton()
        Me.RadioButton30 = New System.Windows.Forms.RadioButton()
        Me.RadioButton33 = New System.Windows.Forms.RadioButton()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.TextBox84 = New System.Windows.Forms.TextBox()
        Me.ToolStripMenuItem44 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TextBox90 = New System.Windows.Forms.TextBox()
        Me.TextBox89 = New System.Windows.Forms.TextBox()
        Me.TextBox88 = New System.Windows.Forms.TextBox()
        Me.TextBox87 = New System.Windows.Forms.TextBox()
        Me.TextBox86 = New System.Windows.Forms.TextBox()
        Me.TextBox85 = New System.Windows.Forms.TextBox()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.TextBox91 = New System.Windows.Forms.TextBox()
        Me.TextBox92 = New System.Windows.Forms.TextBox()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.TextBox95 = New System.Windows.Forms.TextBox()
        Me.TextBox96 = New System.Windows.Forms.TextBox()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.TextBox93 = New System.Windows.Forms.TextBox()
        Me.TextBox94 = New System.Windows.Forms.TextBox()
        Me.TextBox97 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.CheckBox48 = New System.Windows.Forms.CheckBox()
        Me.ToolStripMenuItem46 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.RadioButton16 = New System.Windows.Forms.RadioButton()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResolutionRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JapaneseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CouplantOutCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AMPInputAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.ShowCommentCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphPlacementGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.TextBox49 = New System.Windows.Forms.TextBox()
        Me.TextBox50 = New System.Windows.Forms.TextBox()
        Me.TextBox51 = New System.Windows.Forms.TextBox()
        Me.TextBox52 = New System.Windows.Forms.TextBox()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.CheckBox25 = New System.Windows.Forms.CheckBox()
        Me.TextBox53 = New System.Windows.Forms.TextBox()
        Me.CheckBox26 = New System.Windows.Forms.CheckBox()
        Me.TextBox54 = New System.Windows.Forms.TextBox()
        Me.CheckBox27 = New System.Windows.Forms.CheckBox()
        Me.RadioButton28 = New System.Windows.Forms.RadioButton()
        Me.RadioButton27 = New System.Windows.Forms.RadioButton()
        Me.RadioButton26 = New System.Windows.Forms.RadioButton()
        Me.RadioButton29 = New System.Windows.Forms.RadioButton()
        Me.TextBox55 = New System.Windows.Forms.TextBox()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox29 = New System.Windows.Forms.CheckBox()
        Me.CheckBox28 = New System.Windows.Forms.CheckBox()
        Me.CheckBox30 = New System.Windows.Forms.CheckBox()
        Me.TextBox56 = New System.Windows.Forms.TextBox()
        Me.TextBox59 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TextBox58 = New System.Windows.Forms.TextBox()
        Me.TextBox57 = New System.Windows.Forms.TextBox()
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.PwRStandardSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AgilentAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckDataKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckBox31 = New System.Windows.Forms.CheckBox()
        Me.TextBox62 = New System.Windows.Forms.TextBox()
        Me.TextBox61 = New System.Windows.Forms.TextBox()
        Me.TextBox60 = New System.Windows.Forms.TextBox()
        Me.TextBox63 = New System.Windows.Forms.TextBox()
        Me.TextBox64 = New System.Windows.Forms.TextBox()
        Me.CheckBox32 = New System.Windows.Forms.CheckBox()
        Me.TextBox65 = New System.Windows.Forms.TextBox()
        Me.ListBox4 = New System.Windows.Forms.ListBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TextBox66 = New System.Windows.Forms.TextBox()
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBox68 = New System.Windows.Forms.TextBox()
        Me.TextBox67 = New System.Windows.Forms.TextBox()
        Me.CheckBox33 = New System.Windows.Forms.CheckBox()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBox70 = New System.Windows.Forms.TextBox()
        Me.TextBox69 = New System.Windows.Forms.TextBox()
        Me.CheckBox34 = New System.Windows.Forms.CheckBox()
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListBox5 = New System.Windows.Forms.ListBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.CheckBox35 = New System.Windows.Forms.CheckBox()
        Me.CheckBox36 = New System.Windows.Forms.CheckBox()
        Me.ToolStripMenuItem32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox71 = New System.Windows.Forms.TextBox()
        Me.CheckBox38 = New System.Windows.Forms.CheckBox()
        Me.CheckBox37 = New System.Windows.Forms.CheckBox()
        Me.ToolStripMenuItem33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem35 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox39 = New System.Windows.Forms.CheckBox()
        Me.TextBox72 = New System.Windows.Forms.TextBox()
        Me.TextBox73 = New System.Windows.Forms.TextBox()
        Me.CheckBox40 = New System.Windows.Forms.CheckBox()
        Me.TextBox74 = New System.Windows.Forms.TextBox()
        Me.ToolStripMenuItem36 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem37 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem38 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBox75 = New System.Windows.Forms.TextBox()
        Me.CheckBox41 = New System.Windows.Forms.CheckBox()
        Me.ToolStripMenuItem39 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox42 = New System.Windows.Forms.CheckBox()
        Me.TextBox76 = New System.Windows.Forms.TextBox()
        Me.ToolStripMenuItem40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextBox78 = New System.Windows.Forms.TextBox()
        Me.CheckBox43 = New System.Windows.Forms.CheckBox()
        Me.CheckBox44 = New System.Windows.Forms.CheckBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.CheckBox45 = New System.Windows.Forms.CheckBox()
        Me.TextBox77 = New System.Windows.Forms.TextBox()
        Me.TextBox79 = New System.Windows.Forms.TextBox()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.TextBox80 = New System.Windows.Forms.TextBox()
        Me.TextBox81 = New System.Windows.Forms.TextBox()
        Me.ToolStripMenuItem41 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox46 = New System.Windows.Forms.CheckBox()
        Me.ToolStripMenuItem42 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox47 = New System.Windows.Forms.CheckBox()
        Me.TextBox83 = New System.Windows.Forms.TextBox()
        Me.TextBox82 = New System.Windows.Forms.TextBox()
        Me.ToolStripMenuItem43 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ＦｉｌｅToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ＨｅｌｐToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DalriNexCoLtdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadWaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ＦｉｌｅToolStripMenuItem, Me.ToolStripMenuItem6, Me.ToolStripMenuItem4, Me.ToolStripMenuItem18, Me.ＨｅｌｐToolStripMenuItem, Me.DalriNexCoLtdToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1264, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ＦｉｌｅToolStripMenuItem
        '
        Me.ＦｉｌｅToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem7, Me.ToolStripMenuItem1, Me.ToolStripSeparator3, Me.ToolStripMenuItem12, Me.ToolStripMenuItem13, Me.ToolStripSeparator4, Me.LoadWaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripMenuItem8, Me.ToolStripSeparator2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem21, Me.ToolStripMenuItem5, Me.ToolStripMenuItem16, Me.ToolStripSeparator1, Me.ToolStripMenuItem27, Me.ToolStripMenuItem29, Me.ToolStripMenuItem28, Me.ToolStripMenuItem2, Me.ExitToolStripMenuItem})
        Me.ＦｉｌｅToolStripMenuItem.Name = "ＦｉｌｅToolStripMenuItem"
        Me.ＦｉｌｅToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.ＦｉｌｅToolStripMenuItem.Text = "Ｆｉｌｅ"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem7.Text = "Open Status(.sta)..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem1.Text = "Save Status(.sta)..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(257, 6)
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem12.Text = "Open Script(.txt)..."
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem13.Text = "Save Script(.txt)..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(257, 6)
        '
        'LoadWaveToolStripMenuItem
        '
        Me.LoadWaveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PwRStandardSToolStripMenuItem, Me.AgilentAToolStripMenuItem, Me.ToolStripSeparator7, Me.ToolStripMenuItem17, Me.ToolStripSeparator8, Me.ToolStripMenuItem24, Me.ToolStripMenuItem23})
        Me.LoadWaveToolStripMenuItem.Name = "LoadWaveToolStripMenuItem"
        Me.LoadWaveToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.LoadWaveToolStripMenuItem.Text = "Load Wave"
        '
        'PwRStandardSToolStripMenuItem
        '
        Me.PwRStandardSToolStripMenuItem.Name = "PwRStandardSToolStripMenuItem"
        Me.PwRStandardSToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.PwRStandardSToolStripMenuItem.Text = "PwR Standard(&S)..."
        '
        'AgilentAToolStripMenuItem
        '
        Me.AgilentAToolStripMenuItem.Name = "AgilentAToolStripMenuItem"
        Me.AgilentAToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.AgilentAToolStripMenuItem.Text = "Wave from Oscilloscope(&A)..."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(257, 6)
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem17.Text = "Receive Wave..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(257, 6)
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem24.Text = "Wave2K/3K Data..."
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem23.Text = "Convert Wave2K/3K to csv..."
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save As Pulser Wave(.wtf)..."
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.CouplantOutCToolStripMenuItem, Me.AMPInputAToolStripMenuItem, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem42})
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem8.Text = "Save Wave(.wtf)"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem9.Text = "Source..."
        '
        'CouplantOutCToolStripMenuItem
        '
        Me.CouplantOutCToolStripMenuItem.Name = "CouplantOutCToolStripMenuItem"
        Me.CouplantOutCToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.CouplantOutCToolStripMenuItem.Text = "Couplant Out(&C)..."
        '
        'AMPInputAToolStripMenuItem
        '
        Me.AMPInputAToolStripMenuItem.Name = "AMPInputAToolStripMenuItem"
        Me.AMPInputAToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.AMPInputAToolStripMenuItem.Text = "AMP Input(&A)"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem10.Text = "X'tal Out..."
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem11.Text = "Delay Out..."
        '
        'ToolStripMenuItem42
        '
        Me.ToolStripMenuItem42.Name = "ToolStripMenuItem42"
        Me.ToolStripMenuItem42.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem42.Text = "Delay Out (Integrated)..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(257, 6)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem3.Text = "Save All Data(.csv)..."
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem21.Text = "Save Amp Input Data(.csv)..."
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem5.Text = "Save Peaks Data(.csv)..."
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem16.Text = "Save FFT Data(.csv)..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(257, 6)
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem27.Text = "Save All Graphs Image..."
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem29.Text = "Save One Graph Image..."
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem28.Text = "Print Graphs"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(257, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResolutionRToolStripMenuItem, Me.GraphPlacementGToolStripMenuItem, Me.ShowCommentCToolStripMenuItem, Me.ToolStripMenuItem14, Me.ShowControlTextTToolStripMenuItem, Me.CheckDataKToolStripMenuItem, Me.ToolStripMenuItem25})
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(82, 20)
        Me.ToolStripMenuItem6.Text = "Setting(&S)"
        '
        'ResolutionRToolStripMenuItem
        '
        Me.ResolutionRToolStripMenuItem.Name = "ResolutionRToolStripMenuItem"
        Me.ResolutionRToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ResolutionRToolStripMenuItem.Text = "Resolution(&R)..."
        '
        'GraphPlacementGToolStripMenuItem
        '
        Me.GraphPlacementGToolStripMenuItem.Name = "GraphPlacementGToolStripMenuItem"
        Me.GraphPlacementGToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.GraphPlacementGToolStripMenuItem.Text = "Graph Placement(&G)..."
        '
        'ShowCommentCToolStripMenuItem
        '
        Me.ShowCommentCToolStripMenuItem.Name = "ShowCommentCToolStripMenuItem"
        Me.ShowCommentCToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ShowCommentCToolStripMenuItem.Text = "Show Comment(&C)"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem14.Text = "Comment Position..."
        '
        'ShowControlTextTToolStripMenuItem
        '
        Me.ShowControlTextTToolStripMenuItem.Name = "ShowControlTextTToolStripMenuItem"
        Me.ShowControlTextTToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ShowControlTextTToolStripMenuItem.Text = "Show Control Text(&T)"
        '
        'CheckDataKToolStripMenuItem
        '
        Me.CheckDataKToolStripMenuItem.Name = "CheckDataKToolStripMenuItem"
        Me.CheckDataKToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.CheckDataKToolStripMenuItem.Text = "Check Data(&K)"
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem25.Text = "Zo RLC Window..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReceveOnlyToolStripMenuItem, Me.RefrectionInBackingBToolStripMenuItem, Me.ToolStripMenuItem19, Me.ToolStripMenuItem20, Me.ToolStripMenuItem22, Me.ToolStripSeparator6, Me.ToolStripMenuItem26, Me.ToolStripMenuItem30, Me.ToolStripMenuItem31, Me.ToolStripMenuItem32, Me.ToolStripMenuItem44, Me.ToolStripMenuItem46, Me.ToolStripSeparator9, Me.ToolStripMenuItem33, Me.ToolStripMenuItem34, Me.ToolStripMenuItem35, Me.ToolStripMenuItem36, Me.ToolStripSeparator11, Me.ToolStripMenuItem37, Me.ToolStripSeparator12, Me.ToolStripMenuItem38, Me.ToolStripMenuItem39, Me.ToolStripMenuItem40, Me.ToolStripSeparator10, Me.ToolStripMenuItem41, Me.ToolStripMenuItem43})
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(75, 20)
        Me.ToolStripMenuItem4.Text = "Option(&O)"
        '
        'ReceveOnlyToolStripMenuItem
        '
        Me.ReceveOnlyToolStripMenuItem.Name = "ReceveOnlyToolStripMenuItem"
        Me.ReceveOnlyToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ReceveOnlyToolStripMenuItem.Text = "Receve Only"
        '
        'RefrectionInBackingBToolStripMenuItem
        '
        Me.RefrectionInBackingBToolStripMenuItem.Name = "RefrectionInBackingBToolStripMenuItem"
        Me.RefrectionInBackingBToolStripMenuItem.CheckOnClick = True
        Me.RefrectionInBackingBToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.RefrectionInBackingBToolStripMenuItem.Text = "Refrection in Backing(&B)..."
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem19.Text = "X'mit Cable..."
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem20.Text = "Rcv. Cable..."
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem22.Text = "Amp/Cable Band Width (LP/HP Filter)..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(257, 6)
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem26.Text = "Electrode/Adhesive Z : λ..."
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem30.Text = "Convolution Filter..."
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem31.Text = "Current Satulation..."
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem32.Text = "Pulser Asymmetric..."
        '
        'ToolStripMenuItem44
        '
        Me.ToolStripMenuItem44.Name = "ToolStripMenuItem44"
        Me.ToolStripMenuItem44.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem44.Text = "Base Period..."
        '
        'ToolStripMenuItem46
        '
        Me.ToolStripMenuItem46.Name = "ToolStripMenuItem46"
        Me.ToolStripMenuItem46.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem46.Text = "P2 Exponential Source"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(257, 6)
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem33.Text = "Integrate Sound Source"
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem34.Text = "Add Under/Over Shoot"
        '
        'ToolStripMenuItem35
        '
        Me.ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        Me.ToolStripMenuItem35.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem35.Text = "Absorb Kick Back"
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem36.Text = "Drive Duty..."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(257, 6)
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem37.Text = "Use Source Wave from Object"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(257, 6)
        '
        'ToolStripMenuItem38
        '
        Me.ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        Me.ToolStripMenuItem38.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem38.Text = "Velocity Distribution in X'tal"
        '
        'ToolStripMenuItem39
        '
        Me.ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        Me.ToolStripMenuItem39.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem39.Text = "Quality Factor of X'tal..."
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem40.Text = "Add 1st/2nd Backing Echo"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(257, 6)
        '
        'ToolStripMenuItem41
        '
        Me.ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        Me.ToolStripMenuItem41.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem41.Text = "Source Zo*Co (different)..."
        '
        'ToolStripMenuItem43
        '
        Me.ToolStripMenuItem43.Name = "ToolStripMenuItem43"
        Me.ToolStripMenuItem43.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem43.Text = "Amp Saturation..."
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HammingHanningHToolStripMenuItem, Me.ToolStripSeparator5, Me.ToolStripMenuItem15})
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(54, 20)
        Me.ToolStripMenuItem18.Text = "FFT(&F)"
        '
        'HammingHanningHToolStripMenuItem
        '
        Me.HammingHanningHToolStripMenuItem.Name = "HammingHanningHToolStripMenuItem"
        Me.HammingHanningHToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.HammingHanningHToolStripMenuItem.Text = "Hamming/Hanning(&H)..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(257, 6)
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem15.Text = "FFT Range..."
        '
        'ＨｅｌｐToolStripMenuItem
        '
        Me.ＨｅｌｐToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem, Me.VersionToolStripMenuItem})
        Me.ＨｅｌｐToolStripMenuItem.Name = "ＨｅｌｐToolStripMenuItem"
        Me.ＨｅｌｐToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.ＨｅｌｐToolStripMenuItem.Text = "Ｈｅｌｐ"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnglishToolStripMenuItem, Me.JapaneseToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'EnglishToolStripMenuItem
        '
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        Me.EnglishToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.EnglishToolStripMenuItem.Text = "English"
        '
        'JapaneseToolStripMenuItem
        '
        Me.JapaneseToolStripMenuItem.Name = "JapaneseToolStripMenuItem"
        Me.JapaneseToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.JapaneseToolStripMenuItem.Text = "Japanese"
        '
        'VersionToolStripMenuItem
        '
        Me.VersionToolStripMenuItem.Name = "VersionToolStripMenuItem"
        Me.VersionToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.VersionToolStripMenuItem.Text = "Version"
        '
        'DalriNexCoLtdToolStripMenuItem
        '
        Me.DalriNexCoLtdToolStripMenuItem.Name = "DalriNexCoLtdToolStripMenuItem"
        Me.DalriNexCoLtdToolStripMenuItem.Size = New System.Drawing.Size(124, 20)
        Me.DalriNexCoLtdToolStripMenuItem.Text = "Example Sound Works Co.,Ltd."
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoRLCdataToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(150, 26)
        '
        'ZoRLCdataToolStripMenuItem
        '
        Me.ZoRLCdataToolStripMenuItem.Name = "ZoRLCdataToolStripMenuItem"
        Me.ZoRLCdataToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.ZoRLCdataToolStripMenuItem.Text = "Zo RLC data"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CRToCoZinToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(150, 26)
        '
        'CRToCoZinToolStripMenuItem
        '
        Me.CRToCoZinToolStripMenuItem.Name = "CRToCoZinToolStripMenuItem"
        Me.CRToCoZinToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.CRToCoZinToolStripMenuItem.Text = "CR to Co*Zin"
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.ItemHeight = 12
        Me.ListBox3.Location = New System.Drawing.Point(300, 60)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(230, 160)
        Me.ListBox3.TabIndex = 0
        Me.ListBox3.Visible = False
        '
        'ListBox5
        '
        Me.ListBox5.FormattingEnabled = True
        Me.ListBox5.ItemHeight = 12
        Me.ListBox5.Location = New System.Drawing.Point(700, 60)
        Me.ListBox5.Name = "ListBox5"
        Me.ListBox5.Size = New System.Drawing.Size(230, 160)
        Me.ListBox5.TabIndex = 1
        Me.ListBox5.Visible = False
        '
        'TextBox42
        '
        Me.TextBox42.Location = New System.Drawing.Point(960, -600)
        Me.TextBox42.Multiline = True
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox42.Size = New System.Drawing.Size(300, 160)
        Me.TextBox42.TabIndex = 2
        Me.TextBox42.Text = "comment"
        '
        'TextBox43
        '
        Me.TextBox43.Location = New System.Drawing.Point(770, -400)
        Me.TextBox43.Multiline = True
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox43.Size = New System.Drawing.Size(220, 160)
        Me.TextBox43.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton14)
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.RadioButton22)
        Me.GroupBox1.Controls.Add(Me.RadioButton10)
        Me.GroupBox1.Controls.Add(Me.RadioButton11)
        Me.GroupBox1.Controls.Add(Me.RadioButton33)
        Me.GroupBox1.Controls.Add(Me.RadioButton12)
        Me.GroupBox1.Controls.Add(Me.RadioButton13)
        Me.GroupBox1.Controls.Add(Me.RadioButton15)
        Me.GroupBox1.Controls.Add(Me.RadioButton16)
        Me.GroupBox1.Controls.Add(Me.RadioButton6)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TextBox17)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.TextBox16)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.TextBox37)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.TextBox24)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.TextBox31)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.TextBox32)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.TextBox84)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.TextBox71)
        Me.GroupBox1.Controls.Add(Me.CheckBox48)
        Me.GroupBox1.Controls.Add(Me.CheckBox33)
        Me.GroupBox1.Controls.Add(Me.CheckBox24)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(266, 226)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.Text = "Pulser / Source function"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(6, 14)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(68, 18)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "Spike"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(6, 33)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(68, 18)
        Me.RadioButton4.TabIndex = 1
        Me.RadioButton4.Text = "Step"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(6, 52)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(68, 18)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Square"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(6, 71)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(68, 18)
        Me.RadioButton2.TabIndex = 3
        Me.RadioButton2.Text = "Cos"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton14
        '
        Me.RadioButton14.Location = New System.Drawing.Point(6, 90)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(68, 18)
        Me.RadioButton14.TabIndex = 4
        Me.RadioButton14.Text = "Sin"
        Me.RadioButton14.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.Location = New System.Drawing.Point(76, 14)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(86, 18)
        Me.RadioButton5.TabIndex = 5
        Me.RadioButton5.Text = "Burst"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton22
        '
        Me.RadioButton22.Location = New System.Drawing.Point(76, 33)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(86, 18)
        Me.RadioButton22.TabIndex = 6
        Me.RadioButton22.Text = "Burst +-"
        Me.RadioButton22.UseVisualStyleBackColor = True
        '
        'RadioButton10
        '
        Me.RadioButton10.Location = New System.Drawing.Point(76, 52)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(86, 18)
        Me.RadioButton10.TabIndex = 7
        Me.RadioButton10.Text = "Exp Sin"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'RadioButton11
        '
        Me.RadioButton11.Location = New System.Drawing.Point(76, 71)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(86, 18)
        Me.RadioButton11.TabIndex = 8
        Me.RadioButton11.Text = "Gauss Sin"
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'RadioButton33
        '
        Me.RadioButton33.Location = New System.Drawing.Point(76, 90)
        Me.RadioButton33.Name = "RadioButton33"
        Me.RadioButton33.Size = New System.Drawing.Size(86, 18)
        Me.RadioButton33.TabIndex = 9
        Me.RadioButton33.Text = "Triangle"
        Me.RadioButton33.UseVisualStyleBackColor = True
        '
        'RadioButton12
        '
        Me.RadioButton12.Location = New System.Drawing.Point(164, 14)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(96, 18)
        Me.RadioButton12.TabIndex = 10
        Me.RadioButton12.Text = "Chirp Sin"
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'RadioButton13
        '
        Me.RadioButton13.Location = New System.Drawing.Point(164, 33)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(96, 18)
        Me.RadioButton13.TabIndex = 11
        Me.RadioButton13.Text = "Chirp Sqr"
        Me.RadioButton13.UseVisualStyleBackColor = True
        '
        'RadioButton15
        '
        Me.RadioButton15.Location = New System.Drawing.Point(164, 52)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(96, 18)
        Me.RadioButton15.TabIndex = 12
        Me.RadioButton15.Text = "White Noise"
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'RadioButton16
        '
        Me.RadioButton16.Location = New System.Drawing.Point(164, 71)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(96, 18)
        Me.RadioButton16.TabIndex = 13
        Me.RadioButton16.Text = "Pink Noise"
        Me.RadioButton16.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.Location = New System.Drawing.Point(164, 90)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(96, 18)
        Me.RadioButton6.TabIndex = 14
        Me.RadioButton6.Text = "Ext. Wave"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 115)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 14)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "N (cycles)"
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(78, 112)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(52, 19)
        Me.TextBox17.TabIndex = 16
        Me.TextBox17.Text = "1"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(134, 115)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 14)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Tau"
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(206, 112)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(52, 19)
        Me.TextBox16.TabIndex = 18
        Me.TextBox16.Text = "0.5"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(6, 137)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(72, 14)
        Me.Label39.TabIndex = 19
        Me.Label39.Text = "Sqr. Duty"
        '
        'TextBox37
        '
        Me.TextBox37.Location = New System.Drawing.Point(78, 134)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(52, 19)
        Me.TextBox37.TabIndex = 20
        Me.TextBox37.Text = "0.500"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(134, 137)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(72, 14)
        Me.Label35.TabIndex = 21
        Me.Label35.Text = "toff"
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(206, 134)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(52, 19)
        Me.TextBox24.TabIndex = 22
        Me.TextBox24.Text = "0"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(6, 159)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(72, 14)
        Me.Label36.TabIndex = 23
        Me.Label36.Text = "tr"
        '
        'TextBox31
        '
        Me.TextBox31.Location = New System.Drawing.Point(78, 156)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(52, 19)
        Me.TextBox31.TabIndex = 24
        Me.TextBox31.Text = "0.02"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(134, 159)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(72, 14)
        Me.Label37.TabIndex = 25
        Me.Label37.Text = "tf"
        '
        'TextBox32
        '
        Me.TextBox32.Location = New System.Drawing.Point(206, 156)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(52, 19)
        Me.TextBox32.TabIndex = 26
        Me.TextBox32.Text = "0.1"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(6, 181)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 14)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = "Base Period"
        '
        'TextBox84
        '
        Me.TextBox84.Location = New System.Drawing.Point(78, 178)
        Me.TextBox84.Name = "TextBox84"
        Me.TextBox84.Size = New System.Drawing.Size(52, 19)
        Me.TextBox84.TabIndex = 28
        Me.TextBox84.Text = "1"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(134, 181)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 14)
        Me.Label14.TabIndex = 29
        Me.Label14.Text = "Asymm."
        '
        'TextBox71
        '
        Me.TextBox71.Location = New System.Drawing.Point(206, 178)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Size = New System.Drawing.Size(52, 19)
        Me.TextBox71.TabIndex = 30
        Me.TextBox71.Text = "0.2"
        '
        'CheckBox48
        '
        Me.CheckBox48.Location = New System.Drawing.Point(6, 200)
        Me.CheckBox48.Name = "CheckBox48"
        Me.CheckBox48.Size = New System.Drawing.Size(66, 18)
        Me.CheckBox48.TabIndex = 31
        Me.CheckBox48.Text = "P2 Exp."
        Me.CheckBox48.UseVisualStyleBackColor = True
        '
        'CheckBox33
        '
        Me.CheckBox33.Location = New System.Drawing.Point(74, 200)
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Size = New System.Drawing.Size(66, 18)
        Me.CheckBox33.TabIndex = 32
        Me.CheckBox33.Text = "Toff ON"
        Me.CheckBox33.UseVisualStyleBackColor = True
        '
        'CheckBox24
        '
        Me.CheckBox24.Location = New System.Drawing.Point(142, 200)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(118, 18)
        Me.CheckBox24.TabIndex = 33
        Me.CheckBox24.Text = "Extend Source"
        Me.CheckBox24.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(4, 261)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 14)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Zo*Co"
        '
        'TextBox13
        '
        Me.TextBox13.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBox13.Location = New System.Drawing.Point(48, 258)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(60, 19)
        Me.TextBox13.TabIndex = 6
        Me.TextBox13.Text = "0.159"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(116, 261)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 14)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Co*Zin"
        '
        'TextBox14
        '
        Me.TextBox14.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox14.Location = New System.Drawing.Point(164, 258)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(60, 19)
        Me.TextBox14.TabIndex = 8
        Me.TextBox14.Text = "0.159"
        '
        'CheckBox46
        '
        Me.CheckBox46.Location = New System.Drawing.Point(4, 281)
        Me.CheckBox46.Name = "CheckBox46"
        Me.CheckBox46.Size = New System.Drawing.Size(104, 18)
        Me.CheckBox46.TabIndex = 9
        Me.CheckBox46.Text = "Use Zo*Co2"
        Me.CheckBox46.UseVisualStyleBackColor = True
        '
        'TextBox59
        '
        Me.TextBox59.Location = New System.Drawing.Point(108, 280)
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Size = New System.Drawing.Size(60, 19)
        Me.TextBox59.TabIndex = 10
        Me.TextBox59.Text = "5"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.RadioButton30)
        Me.GroupBox6.Controls.Add(Me.RadioButton31)
        Me.GroupBox6.Controls.Add(Me.RadioButton32)
        Me.GroupBox6.Location = New System.Drawing.Point(4, 302)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(266, 42)
        Me.GroupBox6.TabIndex = 11
        Me.GroupBox6.Text = "Wheel step of Zo*Co"
        '
        'RadioButton30
        '
        Me.RadioButton30.Checked = True
        Me.RadioButton30.Location = New System.Drawing.Point(6, 17)
        Me.RadioButton30.Name = "RadioButton30"
        Me.RadioButton30.Size = New System.Drawing.Size(80, 18)
        Me.RadioButton30.TabIndex = 0
        Me.RadioButton30.Text = "Normal"
        Me.RadioButton30.UseVisualStyleBackColor = True
        '
        'RadioButton31
        '
        Me.RadioButton31.Location = New System.Drawing.Point(90, 17)
        Me.RadioButton31.Name = "RadioButton31"
        Me.RadioButton31.Size = New System.Drawing.Size(90, 18)
        Me.RadioButton31.TabIndex = 1
        Me.RadioButton31.Text = "Normal (2)"
        Me.RadioButton31.UseVisualStyleBackColor = True
        '
        'RadioButton32
        '
        Me.RadioButton32.Location = New System.Drawing.Point(184, 17)
        Me.RadioButton32.Name = "RadioButton32"
        Me.RadioButton32.Size = New System.Drawing.Size(76, 18)
        Me.RadioButton32.TabIndex = 2
        Me.RadioButton32.Text = "x2 / ÷2"
        Me.RadioButton32.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.TextBox18)
        Me.GroupBox2.Controls.Add(Me.TextBox19)
        Me.GroupBox2.Controls.Add(Me.TextBox20)
        Me.GroupBox2.Controls.Add(Me.CheckBox1)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Controls.Add(Me.TextBox2)
        Me.GroupBox2.Controls.Add(Me.TextBox3)
        Me.GroupBox2.Controls.Add(Me.CheckBox6)
        Me.GroupBox2.Controls.Add(Me.TextBox28)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.TextBox6)
        Me.GroupBox2.Controls.Add(Me.TextBox5)
        Me.GroupBox2.Controls.Add(Me.TextBox4)
        Me.GroupBox2.Controls.Add(Me.CheckBox7)
        Me.GroupBox2.Controls.Add(Me.TextBox29)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.TextBox9)
        Me.GroupBox2.Controls.Add(Me.TextBox8)
        Me.GroupBox2.Controls.Add(Me.TextBox7)
        Me.GroupBox2.Controls.Add(Me.CheckBox8)
        Me.GroupBox2.Controls.Add(Me.TextBox30)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TextBox12)
        Me.GroupBox2.Controls.Add(Me.TextBox11)
        Me.GroupBox2.Controls.Add(Me.TextBox10)
        Me.GroupBox2.Controls.Add(Me.RadioButton7)
        Me.GroupBox2.Controls.Add(Me.RadioButton8)
        Me.GroupBox2.Controls.Add(Me.RadioButton9)
        Me.GroupBox2.Location = New System.Drawing.Point(276, 27)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(360, 168)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.Text = "Materials  (V m/s, Z MRayls, t λ)"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(68, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "V m/s"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(120, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Z MRayls"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(172, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "t λ"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(304, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 14)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "t2 λ"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 14)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Backing"
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(68, 30)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(48, 19)
        Me.TextBox18.TabIndex = 5
        Me.TextBox18.Text = "1000"
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(120, 30)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(48, 19)
        Me.TextBox19.TabIndex = 6
        Me.TextBox19.Text = "10"
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(172, 30)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(42, 19)
        Me.TextBox20.TabIndex = 7
        Me.TextBox20.Text = "5"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(218, 31)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(84, 18)
        Me.CheckBox1.TabIndex = 8
        Me.CheckBox1.Text = "Ideal"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 14)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "X'tal"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(68, 52)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(48, 19)
        Me.TextBox1.TabIndex = 10
        Me.TextBox1.Text = "3000"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(120, 52)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(48, 19)
        Me.TextBox2.TabIndex = 11
        Me.TextBox2.Text = "19"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(172, 52)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(42, 19)
        Me.TextBox3.TabIndex = 12
        Me.TextBox3.Text = "0.50"
        '
        'CheckBox6
        '
        Me.CheckBox6.Location = New System.Drawing.Point(218, 53)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(84, 18)
        Me.CheckBox6.TabIndex = 13
        Me.CheckBox6.Text = "2nd."
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'TextBox28
        '
        Me.TextBox28.Location = New System.Drawing.Point(304, 52)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(46, 19)
        Me.TextBox28.TabIndex = 14
        Me.TextBox28.Text = "0.10"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 77)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 14)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Delay"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(68, 74)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(48, 19)
        Me.TextBox6.TabIndex = 16
        Me.TextBox6.Text = "2700"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(120, 74)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(48, 19)
        Me.TextBox5.TabIndex = 17
        Me.TextBox5.Text = "2.3"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(172, 74)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(42, 19)
        Me.TextBox4.TabIndex = 18
        Me.TextBox4.Text = "0.5"
        '
        'CheckBox7
        '
        Me.CheckBox7.Location = New System.Drawing.Point(218, 75)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(84, 18)
        Me.CheckBox7.TabIndex = 19
        Me.CheckBox7.Text = "2nd."
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(304, 74)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(46, 19)
        Me.TextBox29.TabIndex = 20
        Me.TextBox29.Text = "0.05"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 99)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 14)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Couplant"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(68, 96)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(48, 19)
        Me.TextBox9.TabIndex = 22
        Me.TextBox9.Text = "1500"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(120, 96)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(48, 19)
        Me.TextBox8.TabIndex = 23
        Me.TextBox8.Text = "1.5"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(172, 96)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(42, 19)
        Me.TextBox7.TabIndex = 24
        Me.TextBox7.Text = "0.05"
        '
        'CheckBox8
        '
        Me.CheckBox8.Location = New System.Drawing.Point(218, 97)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(84, 18)
        Me.CheckBox8.TabIndex = 25
        Me.CheckBox8.Text = "2nd."
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'TextBox30
        '
        Me.TextBox30.Location = New System.Drawing.Point(304, 96)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(46, 19)
        Me.TextBox30.TabIndex = 26
        Me.TextBox30.Text = "0.05"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 121)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 14)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "Object"
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(68, 118)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(48, 19)
        Me.TextBox12.TabIndex = 28
        Me.TextBox12.Text = "5900"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(120, 118)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(48, 19)
        Me.TextBox11.TabIndex = 29
        Me.TextBox11.Text = "46"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(172, 118)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(42, 19)
        Me.TextBox10.TabIndex = 30
        Me.TextBox10.Text = "3"
        '
        'RadioButton7
        '
        Me.RadioButton7.Checked = True
        Me.RadioButton7.Location = New System.Drawing.Point(6, 142)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(80, 18)
        Me.RadioButton7.TabIndex = 31
        Me.RadioButton7.Text = "Use all"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.Location = New System.Drawing.Point(90, 142)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(90, 18)
        Me.RadioButton8.TabIndex = 32
        Me.RadioButton8.Text = "Delay Only"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'RadioButton9
        '
        Me.RadioButton9.Location = New System.Drawing.Point(184, 142)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(80, 18)
        Me.RadioButton9.TabIndex = 33
        Me.RadioButton9.Text = "Not Use"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButton17)
        Me.GroupBox3.Controls.Add(Me.RadioButton18)
        Me.GroupBox3.Controls.Add(Me.RadioButton19)
        Me.GroupBox3.Controls.Add(Me.RadioButton20)
        Me.GroupBox3.Controls.Add(Me.RadioButton21)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.TextBox44)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.TextBox45)
        Me.GroupBox3.Controls.Add(Me.Button16)
        Me.GroupBox3.Controls.Add(Me.CheckBox21)
        Me.GroupBox3.Location = New System.Drawing.Point(276, 198)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(360, 88)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.Text = "Distribution"
        '
        'RadioButton17
        '
        Me.RadioButton17.Checked = True
        Me.RadioButton17.Location = New System.Drawing.Point(6, 14)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(100, 18)
        Me.RadioButton17.TabIndex = 0
        Me.RadioButton17.Text = "Standard Dist."
        Me.RadioButton17.UseVisualStyleBackColor = True
        '
        'RadioButton18
        '
        Me.RadioButton18.Location = New System.Drawing.Point(108, 14)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(70, 18)
        Me.RadioButton18.TabIndex = 1
        Me.RadioButton18.Text = "Poisson"
        Me.RadioButton18.UseVisualStyleBackColor = True
        '
        'RadioButton19
        '
        Me.RadioButton19.Location = New System.Drawing.Point(180, 14)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(80, 18)
        Me.RadioButton19.TabIndex = 2
        Me.RadioButton19.Text = "Boltzmann"
        Me.RadioButton19.UseVisualStyleBackColor = True
        '
        'RadioButton20
        '
        Me.RadioButton20.Location = New System.Drawing.Point(262, 14)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(80, 18)
        Me.RadioButton20.TabIndex = 3
        Me.RadioButton20.Text = "Binomial"
        Me.RadioButton20.UseVisualStyleBackColor = True
        '
        'RadioButton21
        '
        Me.RadioButton21.Location = New System.Drawing.Point(6, 36)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(100, 18)
        Me.RadioButton21.TabIndex = 4
        Me.RadioButton21.Text = "Boltzmann 2"
        Me.RadioButton21.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(108, 39)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(62, 14)
        Me.Label40.TabIndex = 5
        Me.Label40.Text = "Mat. Ratio"
        '
        'TextBox44
        '
        Me.TextBox44.Location = New System.Drawing.Point(170, 36)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(40, 19)
        Me.TextBox44.TabIndex = 6
        Me.TextBox44.Text = "0.5"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(216, 39)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(56, 14)
        Me.Label41.TabIndex = 7
        Me.Label41.Text = "Shift 2nd"
        '
        'TextBox45
        '
        Me.TextBox45.Location = New System.Drawing.Point(272, 36)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(40, 19)
        Me.TextBox45.TabIndex = 8
        Me.TextBox45.Text = "0"
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(6, 59)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(110, 23)
        Me.Button16.TabIndex = 9
        Me.Button16.Text = "Calc Distribution"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'CheckBox21
        '
        Me.CheckBox21.Location = New System.Drawing.Point(122, 62)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(140, 18)
        Me.CheckBox21.TabIndex = 10
        Me.CheckBox21.Text = "Distribution fixed"
        Me.CheckBox21.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.Location = New System.Drawing.Point(276, 291)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(52, 18)
        Me.CheckBox13.TabIndex = 14
        Me.CheckBox13.Text = "ATT"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(330, 293)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 14)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "A"
        '
        'TextBox38
        '
        Me.TextBox38.Location = New System.Drawing.Point(346, 290)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(48, 19)
        Me.TextBox38.TabIndex = 16
        Me.TextBox38.Text = "0.01"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(398, 293)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(16, 14)
        Me.Label20.TabIndex = 17
        Me.Label20.Text = "B"
        '
        'TextBox39
        '
        Me.TextBox39.Location = New System.Drawing.Point(414, 290)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(48, 19)
        Me.TextBox39.TabIndex = 18
        Me.TextBox39.Text = "0.01"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(466, 293)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(54, 14)
        Me.Label38.TabIndex = 19
        Me.Label38.Text = "B/(A+B)"
        '
        'TextBox41
        '
        Me.TextBox41.Location = New System.Drawing.Point(520, 290)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(48, 19)
        Me.TextBox41.TabIndex = 20
        Me.TextBox41.Text = "0.02"
        '
        'CheckBox10
        '
        Me.CheckBox10.Location = New System.Drawing.Point(276, 313)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(114, 18)
        Me.CheckBox10.TabIndex = 21
        Me.CheckBox10.Text = "Delay/Couplant"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox17
        '
        Me.CheckBox17.Location = New System.Drawing.Point(392, 313)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(50, 18)
        Me.CheckBox17.TabIndex = 22
        Me.CheckBox17.Text = "Dfrt"
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'CheckBox16
        '
        Me.CheckBox16.Location = New System.Drawing.Point(444, 313)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(72, 18)
        Me.CheckBox16.TabIndex = 23
        Me.CheckBox16.Text = "X Invert"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(518, 313)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(46, 18)
        Me.CheckBox4.TabIndex = 24
        Me.CheckBox4.Text = "FFT"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.Location = New System.Drawing.Point(566, 313)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(68, 18)
        Me.CheckBox9.TabIndex = 25
        Me.CheckBox9.Text = "LOG/LIN"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox20
        '
        Me.CheckBox20.Location = New System.Drawing.Point(276, 334)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(72, 18)
        Me.CheckBox20.TabIndex = 26
        Me.CheckBox20.Text = "FFT Link"
        Me.CheckBox20.UseVisualStyleBackColor = True
        '
        'CheckBox12
        '
        Me.CheckBox12.Location = New System.Drawing.Point(350, 334)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(76, 18)
        Me.CheckBox12.TabIndex = 27
        Me.CheckBox12.Text = "vs. Fixed"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.Location = New System.Drawing.Point(428, 334)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(50, 18)
        Me.CheckBox11.TabIndex = 28
        Me.CheckBox11.Text = "ABS"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'CheckBox14
        '
        Me.CheckBox14.Location = New System.Drawing.Point(480, 334)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(50, 18)
        Me.CheckBox14.TabIndex = 29
        Me.CheckBox14.Text = "Add"
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.Location = New System.Drawing.Point(532, 334)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(100, 18)
        Me.CheckBox5.TabIndex = 30
        Me.CheckBox5.Text = "No Comment"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(642, 29)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(80, 18)
        Me.CheckBox2.TabIndex = 31
        Me.CheckBox2.Text = "Auto Gain"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(642, 53)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(80, 14)
        Me.Label31.TabIndex = 32
        Me.Label31.Text = "Gain"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(724, 30)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(88, 16)
        Me.Label25.TabIndex = 33
        Me.Label25.Text = "Gen.Press"
        '
        'TextBox40
        '
        Me.TextBox40.Location = New System.Drawing.Point(812, 28)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(44, 19)
        Me.TextBox40.TabIndex = 34
        Me.TextBox40.Text = "1"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(858, 30)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 16)
        Me.Label27.TabIndex = 35
        Me.Label27.Text = "Out Press."
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(946, 28)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(44, 19)
        Me.TextBox21.TabIndex = 36
        Me.TextBox21.Text = "1"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(992, 30)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(88, 16)
        Me.Label26.TabIndex = 37
        Me.Label26.Text = "from Delay"
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(1080, 28)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(44, 19)
        Me.TextBox22.TabIndex = 38
        Me.TextBox22.Text = "1"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(1126, 30)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(88, 16)
        Me.Label28.TabIndex = 39
        Me.Label28.Text = "from Couplant"
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(1214, 28)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(44, 19)
        Me.TextBox23.TabIndex = 40
        Me.TextBox23.Text = "1"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(724, 52)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(88, 16)
        Me.Label24.TabIndex = 41
        Me.Label24.Text = "to Couplant"
        '
        'TextBox33
        '
        Me.TextBox33.Location = New System.Drawing.Point(812, 50)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(44, 19)
        Me.TextBox33.TabIndex = 42
        Me.TextBox33.Text = "1"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(858, 52)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(88, 16)
        Me.Label30.TabIndex = 43
        Me.Label30.Text = "to Delay"
        '
        'TextBox34
        '
        Me.TextBox34.Location = New System.Drawing.Point(946, 50)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(44, 19)
        Me.TextBox34.TabIndex = 44
        Me.TextBox34.Text = "1"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(992, 52)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(88, 16)
        Me.Label29.TabIndex = 45
        Me.Label29.Text = "to X'tal"
        '
        'TextBox35
        '
        Me.TextBox35.Location = New System.Drawing.Point(1080, 50)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(44, 19)
        Me.TextBox35.TabIndex = 46
        Me.TextBox35.Text = "1"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(1126, 52)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(88, 16)
        Me.Label32.TabIndex = 47
        Me.Label32.Text = "Amp Input"
        '
        'TextBox36
        '
        Me.TextBox36.Location = New System.Drawing.Point(1214, 50)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(44, 19)
        Me.TextBox36.TabIndex = 48
        Me.TextBox36.Text = "1"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label45)
        Me.GroupBox5.Controls.Add(Me.CheckBox31)
        Me.GroupBox5.Controls.Add(Me.TextBox60)
        Me.GroupBox5.Controls.Add(Me.TextBox61)
        Me.GroupBox5.Controls.Add(Me.TextBox62)
        Me.GroupBox5.Controls.Add(Me.TextBox63)
        Me.GroupBox5.Controls.Add(Me.CheckBox19)
        Me.GroupBox5.Controls.Add(Me.CheckBox45)
        Me.GroupBox5.Controls.Add(Me.TextBox68)
        Me.GroupBox5.Controls.Add(Me.TextBox67)
        Me.GroupBox5.Controls.Add(Me.TextBox77)
        Me.GroupBox5.Controls.Add(Me.TextBox79)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.CheckBox28)
        Me.GroupBox5.Controls.Add(Me.TextBox46)
        Me.GroupBox5.Controls.Add(Me.TextBox47)
        Me.GroupBox5.Controls.Add(Me.TextBox48)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.CheckBox29)
        Me.GroupBox5.Controls.Add(Me.TextBox51)
        Me.GroupBox5.Controls.Add(Me.TextBox50)
        Me.GroupBox5.Controls.Add(Me.TextBox49)
        Me.GroupBox5.Controls.Add(Me.Label46)
        Me.GroupBox5.Controls.Add(Me.TextBox52)
        Me.GroupBox5.Controls.Add(Me.CheckBox25)
        Me.GroupBox5.Controls.Add(Me.TextBox53)
        Me.GroupBox5.Controls.Add(Me.CheckBox26)
        Me.GroupBox5.Controls.Add(Me.TextBox54)
        Me.GroupBox5.Controls.Add(Me.CheckBox35)
        Me.GroupBox5.Controls.Add(Me.CheckBox36)
        Me.GroupBox5.Controls.Add(Me.CheckBox27)
        Me.GroupBox5.Controls.Add(Me.TextBox55)
        Me.GroupBox5.Controls.Add(Me.RadioButton26)
        Me.GroupBox5.Controls.Add(Me.RadioButton27)
        Me.GroupBox5.Controls.Add(Me.RadioButton28)
        Me.GroupBox5.Controls.Add(Me.RadioButton29)
        Me.GroupBox5.Controls.Add(Me.CheckBox30)
        Me.GroupBox5.Controls.Add(Me.TextBox56)
        Me.GroupBox5.Controls.Add(Me.Label47)
        Me.GroupBox5.Controls.Add(Me.TextBox57)
        Me.GroupBox5.Controls.Add(Me.Label48)
        Me.GroupBox5.Controls.Add(Me.TextBox58)
        Me.GroupBox5.Controls.Add(Me.CheckBox22)
        Me.GroupBox5.Controls.Add(Me.CheckBox23)
        Me.GroupBox5.Location = New System.Drawing.Point(642, 74)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(404, 210)
        Me.GroupBox5.TabIndex = 49
        Me.GroupBox5.Text = "Receiver / Details"
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(116, 14)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(184, 14)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "Z2:  X'tal  Delay  Coupl.  Backing"
        '
        'CheckBox31
        '
        Me.CheckBox31.Location = New System.Drawing.Point(6, 31)
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Size = New System.Drawing.Size(110, 18)
        Me.CheckBox31.TabIndex = 1
        Me.CheckBox31.Text = "Use Receiver Z"
        Me.CheckBox31.UseVisualStyleBackColor = True
        '
        'TextBox60
        '
        Me.TextBox60.Location = New System.Drawing.Point(116, 30)
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.Size = New System.Drawing.Size(44, 19)
        Me.TextBox60.TabIndex = 2
        Me.TextBox60.Text = "18"
        '
        'TextBox61
        '
        Me.TextBox61.Location = New System.Drawing.Point(162, 30)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Size = New System.Drawing.Size(44, 19)
        Me.TextBox61.TabIndex = 3
        Me.TextBox61.Text = "2.5"
        '
        'TextBox62
        '
        Me.TextBox62.Location = New System.Drawing.Point(208, 30)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(44, 19)
        Me.TextBox62.TabIndex = 4
        Me.TextBox62.Text = "1.5"
        '
        'TextBox63
        '
        Me.TextBox63.Location = New System.Drawing.Point(254, 30)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(44, 19)
        Me.TextBox63.TabIndex = 5
        Me.TextBox63.Text = "16"
        '
        'CheckBox19
        '
        Me.CheckBox19.Location = New System.Drawing.Point(302, 31)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(98, 18)
        Me.CheckBox19.TabIndex = 6
        Me.CheckBox19.Text = "Ideal 2nd"
        Me.CheckBox19.UseVisualStyleBackColor = True
        '
        'CheckBox45
        '
        Me.CheckBox45.Location = New System.Drawing.Point(6, 53)
        Me.CheckBox45.Name = "CheckBox45"
        Me.CheckBox45.Size = New System.Drawing.Size(110, 18)
        Me.CheckBox45.TabIndex = 7
        Me.CheckBox45.Text = "Use Electrode"
        Me.CheckBox45.UseVisualStyleBackColor = True
        '
        'TextBox68
        '
        Me.TextBox68.Location = New System.Drawing.Point(116, 52)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.Size = New System.Drawing.Size(44, 19)
        Me.TextBox68.TabIndex = 8
        Me.TextBox68.Text = "25.0"
        '
        'TextBox67
        '
        Me.TextBox67.Location = New System.Drawing.Point(162, 52)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Size = New System.Drawing.Size(44, 19)
        Me.TextBox67.TabIndex = 9
        Me.TextBox67.Text = "0.01"
        '
        'TextBox77
        '
        Me.TextBox77.Location = New System.Drawing.Point(208, 52)
        Me.TextBox77.Name = "TextBox77"
        Me.TextBox77.Size = New System.Drawing.Size(44, 19)
        Me.TextBox77.TabIndex = 10
        Me.TextBox77.Text = "12"
        '
        'TextBox79
        '
        Me.TextBox79.Location = New System.Drawing.Point(254, 52)
        Me.TextBox79.Name = "TextBox79"
        Me.TextBox79.Size = New System.Drawing.Size(44, 19)
        Me.TextBox79.TabIndex = 11
        Me.TextBox79.Text = "1"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(302, 55)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(98, 14)
        Me.Label43.TabIndex = 12
        Me.Label43.Text = "Z, λ, Z2, λ2"
        '
        'CheckBox28
        '
        Me.CheckBox28.Location = New System.Drawing.Point(6, 75)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Size = New System.Drawing.Size(104, 18)
        Me.CheckBox28.TabIndex = 13
        Me.CheckBox28.Text = "X'mit Cable"
        Me.CheckBox28.UseVisualStyleBackColor = True
        '
        'TextBox46
        '
        Me.TextBox46.Location = New System.Drawing.Point(116, 74)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(44, 19)
        Me.TextBox46.TabIndex = 14
        Me.TextBox46.Text = "1"
        '
        'TextBox47
        '
        Me.TextBox47.Location = New System.Drawing.Point(162, 74)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Size = New System.Drawing.Size(44, 19)
        Me.TextBox47.TabIndex = 15
        Me.TextBox47.Text = "0.1"
        '
        'TextBox48
        '
        Me.TextBox48.Location = New System.Drawing.Point(208, 74)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(44, 19)
        Me.TextBox48.TabIndex = 16
        Me.TextBox48.Text = "0.1"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(256, 77)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(144, 14)
        Me.Label33.TabIndex = 17
        Me.Label33.Text = "delay : rs : rt / ra : rt"
        '
        'CheckBox29
        '
        Me.CheckBox29.Location = New System.Drawing.Point(6, 97)
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox29.Size = New System.Drawing.Size(104, 18)
        Me.CheckBox29.TabIndex = 18
        Me.CheckBox29.Text = "Rcv. Cable"
        Me.CheckBox29.UseVisualStyleBackColor = True
        '
        'TextBox51
        '
        Me.TextBox51.Location = New System.Drawing.Point(116, 96)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Size = New System.Drawing.Size(44, 19)
        Me.TextBox51.TabIndex = 19
        Me.TextBox51.Text = "1"
        '
        'TextBox50
        '
        Me.TextBox50.Location = New System.Drawing.Point(162, 96)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Size = New System.Drawing.Size(44, 19)
        Me.TextBox50.TabIndex = 20
        Me.TextBox50.Text = "0.1"
        '
        'TextBox49
        '
        Me.TextBox49.Location = New System.Drawing.Point(208, 96)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(44, 19)
        Me.TextBox49.TabIndex = 21
        Me.TextBox49.Text = "0.1"
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(256, 99)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(100, 14)
        Me.Label46.TabIndex = 22
        Me.Label46.Text = "Number of Layers"
        '
        'TextBox52
        '
        Me.TextBox52.Location = New System.Drawing.Point(356, 96)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(40, 19)
        Me.TextBox52.TabIndex = 23
        Me.TextBox52.Text = "5"
        '
        'CheckBox25
        '
        Me.CheckBox25.Location = New System.Drawing.Point(6, 119)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(90, 18)
        Me.CheckBox25.TabIndex = 24
        Me.CheckBox25.Text = "RC LP Fil."
        Me.CheckBox25.UseVisualStyleBackColor = True
        '
        'TextBox53
        '
        Me.TextBox53.Location = New System.Drawing.Point(96, 118)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Size = New System.Drawing.Size(40, 19)
        Me.TextBox53.TabIndex = 25
        Me.TextBox53.Text = "2"
        '
        'CheckBox26
        '
        Me.CheckBox26.Location = New System.Drawing.Point(140, 119)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(90, 18)
        Me.CheckBox26.TabIndex = 26
        Me.CheckBox26.Text = "CR HP Fil."
        Me.CheckBox26.UseVisualStyleBackColor = True
        '
        'TextBox54
        '
        Me.TextBox54.Location = New System.Drawing.Point(230, 118)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Size = New System.Drawing.Size(40, 19)
        Me.TextBox54.TabIndex = 27
        Me.TextBox54.Text = "0.1"
        '
        'CheckBox35
        '
        Me.CheckBox35.Location = New System.Drawing.Point(274, 119)
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox35.Size = New System.Drawing.Size(64, 18)
        Me.CheckBox35.TabIndex = 28
        Me.CheckBox35.Text = "FFT/RC"
        Me.CheckBox35.UseVisualStyleBackColor = True
        '
        'CheckBox36
        '
        Me.CheckBox36.Location = New System.Drawing.Point(340, 119)
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox36.Size = New System.Drawing.Size(60, 18)
        Me.CheckBox36.TabIndex = 29
        Me.CheckBox36.Text = "12dB"
        Me.CheckBox36.UseVisualStyleBackColor = True
        '
        'CheckBox27
        '
        Me.CheckBox27.Location = New System.Drawing.Point(6, 141)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Size = New System.Drawing.Size(90, 18)
        Me.CheckBox27.TabIndex = 30
        Me.CheckBox27.Text = "CONV. Filter"
        Me.CheckBox27.UseVisualStyleBackColor = True
        '
        'TextBox55
        '
        Me.TextBox55.Location = New System.Drawing.Point(96, 140)
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.Size = New System.Drawing.Size(40, 19)
        Me.TextBox55.TabIndex = 31
        Me.TextBox55.Text = "0.5"
        '
        'RadioButton26
        '
        Me.RadioButton26.Checked = True
        Me.RadioButton26.Location = New System.Drawing.Point(140, 141)
        Me.RadioButton26.Name = "RadioButton26"
        Me.RadioButton26.Size = New System.Drawing.Size(50, 18)
        Me.RadioButton26.TabIndex = 32
        Me.RadioButton26.Text = "AVE"
        Me.RadioButton26.UseVisualStyleBackColor = True
        '
        'RadioButton27
        '
        Me.RadioButton27.Location = New System.Drawing.Point(192, 141)
        Me.RadioButton27.Name = "RadioButton27"
        Me.RadioButton27.Size = New System.Drawing.Size(44, 18)
        Me.RadioButton27.TabIndex = 33
        Me.RadioButton27.Text = "RC"
        Me.RadioButton27.UseVisualStyleBackColor = True
        '
        'RadioButton28
        '
        Me.RadioButton28.Location = New System.Drawing.Point(238, 141)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.Size = New System.Drawing.Size(50, 18)
        Me.RadioButton28.TabIndex = 34
        Me.RadioButton28.Text = "Sav."
        Me.RadioButton28.UseVisualStyleBackColor = True
        '
        'RadioButton29
        '
        Me.RadioButton29.Location = New System.Drawing.Point(290, 141)
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.Size = New System.Drawing.Size(60, 18)
        Me.RadioButton29.TabIndex = 35
        Me.RadioButton29.Text = "DIFF."
        Me.RadioButton29.UseVisualStyleBackColor = True
        '
        'CheckBox30
        '
        Me.CheckBox30.Location = New System.Drawing.Point(6, 163)
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox30.Size = New System.Drawing.Size(104, 18)
        Me.CheckBox30.TabIndex = 36
        Me.CheckBox30.Text = "Quality Factor"
        Me.CheckBox30.UseVisualStyleBackColor = True
        '
        'TextBox56
        '
        Me.TextBox56.Location = New System.Drawing.Point(112, 162)
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.Size = New System.Drawing.Size(44, 19)
        Me.TextBox56.TabIndex = 37
        Me.TextBox56.Text = "0.05"
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(162, 165)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(50, 14)
        Me.Label47.TabIndex = 38
        Me.Label47.Text = "Reserve 1"
        '
        'TextBox57
        '
        Me.TextBox57.Location = New System.Drawing.Point(212, 162)
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Size = New System.Drawing.Size(40, 19)
        Me.TextBox57.TabIndex = 39
        Me.TextBox57.Text = "0.00"
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(258, 165)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(50, 14)
        Me.Label48.TabIndex = 40
        Me.Label48.Text = "Reserve 2"
        '
        'TextBox58
        '
        Me.TextBox58.Location = New System.Drawing.Point(308, 162)
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Size = New System.Drawing.Size(40, 19)
        Me.TextBox58.TabIndex = 41
        Me.TextBox58.Text = "0"
        '
        'CheckBox22
        '
        Me.CheckBox22.Location = New System.Drawing.Point(6, 185)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(190, 18)
        Me.CheckBox22.TabIndex = 42
        Me.CheckBox22.Text = "Use Source wave from Object"
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'CheckBox23
        '
        Me.CheckBox23.Location = New System.Drawing.Point(198, 185)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(200, 18)
        Me.CheckBox23.TabIndex = 43
        Me.CheckBox23.Text = "Add input to output (delay distr.)"
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.TextBox85)
        Me.GroupBox7.Controls.Add(Me.TextBox88)
        Me.GroupBox7.Controls.Add(Me.TextBox86)
        Me.GroupBox7.Controls.Add(Me.TextBox89)
        Me.GroupBox7.Controls.Add(Me.TextBox87)
        Me.GroupBox7.Controls.Add(Me.TextBox90)
        Me.GroupBox7.Controls.Add(Me.TextBox92)
        Me.GroupBox7.Controls.Add(Me.TextBox91)
        Me.GroupBox7.Controls.Add(Me.TextBox94)
        Me.GroupBox7.Controls.Add(Me.TextBox93)
        Me.GroupBox7.Controls.Add(Me.TextBox96)
        Me.GroupBox7.Controls.Add(Me.TextBox95)
        Me.GroupBox7.Controls.Add(Me.Button22)
        Me.GroupBox7.Controls.Add(Me.Button23)
        Me.GroupBox7.Controls.Add(Me.Button24)
        Me.GroupBox7.Controls.Add(Me.Button25)
        Me.GroupBox7.Controls.Add(Me.Button26)
        Me.GroupBox7.Controls.Add(Me.Button27)
        Me.GroupBox7.Controls.Add(Me.Label21)
        Me.GroupBox7.Controls.Add(Me.TextBox97)
        Me.GroupBox7.Location = New System.Drawing.Point(1050, 74)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(210, 150)
        Me.GroupBox7.TabIndex = 50
        Me.GroupBox7.Text = "Graph Arrangement"
        '
        'TextBox85
        '
        Me.TextBox85.Location = New System.Drawing.Point(8, 16)
        Me.TextBox85.Name = "TextBox85"
        Me.TextBox85.Size = New System.Drawing.Size(28, 19)
        Me.TextBox85.TabIndex = 0
        Me.TextBox85.Text = "1"
        '
        'TextBox88
        '
        Me.TextBox88.Location = New System.Drawing.Point(40, 16)
        Me.TextBox88.Name = "TextBox88"
        Me.TextBox88.Size = New System.Drawing.Size(28, 19)
        Me.TextBox88.TabIndex = 1
        Me.TextBox88.Text = "6"
        '
        'TextBox86
        '
        Me.TextBox86.Location = New System.Drawing.Point(8, 37)
        Me.TextBox86.Name = "TextBox86"
        Me.TextBox86.Size = New System.Drawing.Size(28, 19)
        Me.TextBox86.TabIndex = 2
        Me.TextBox86.Text = "2"
        '
        'TextBox89
        '
        Me.TextBox89.Location = New System.Drawing.Point(40, 37)
        Me.TextBox89.Name = "TextBox89"
        Me.TextBox89.Size = New System.Drawing.Size(28, 19)
        Me.TextBox89.TabIndex = 3
        Me.TextBox89.Text = "7"
        '
        'TextBox87
        '
        Me.TextBox87.Location = New System.Drawing.Point(8, 58)
        Me.TextBox87.Name = "TextBox87"
        Me.TextBox87.Size = New System.Drawing.Size(28, 19)
        Me.TextBox87.TabIndex = 4
        Me.TextBox87.Text = "3"
        '
        'TextBox90
        '
        Me.TextBox90.Location = New System.Drawing.Point(40, 58)
        Me.TextBox90.Name = "TextBox90"
        Me.TextBox90.Size = New System.Drawing.Size(28, 19)
        Me.TextBox90.TabIndex = 5
        Me.TextBox90.Text = "8"
        '
        'TextBox92
        '
        Me.TextBox92.Location = New System.Drawing.Point(8, 79)
        Me.TextBox92.Name = "TextBox92"
        Me.TextBox92.Size = New System.Drawing.Size(28, 19)
        Me.TextBox92.TabIndex = 6
        Me.TextBox92.Text = "4"
        '
        'TextBox91
        '
        Me.TextBox91.Location = New System.Drawing.Point(40, 79)
        Me.TextBox91.Name = "TextBox91"
        Me.TextBox91.Size = New System.Drawing.Size(28, 19)
        Me.TextBox91.TabIndex = 7
        Me.TextBox91.Text = "9"
        '
        'TextBox94
        '
        Me.TextBox94.Location = New System.Drawing.Point(8, 100)
        Me.TextBox94.Name = "TextBox94"
        Me.TextBox94.Size = New System.Drawing.Size(28, 19)
        Me.TextBox94.TabIndex = 8
        Me.TextBox94.Text = "5"
        '
        'TextBox93
        '
        Me.TextBox93.Location = New System.Drawing.Point(40, 100)
        Me.TextBox93.Name = "TextBox93"
        Me.TextBox93.Size = New System.Drawing.Size(28, 19)
        Me.TextBox93.TabIndex = 9
        Me.TextBox93.Text = "10"
        '
        'TextBox96
        '
        Me.TextBox96.Location = New System.Drawing.Point(8, 121)
        Me.TextBox96.Name = "TextBox96"
        Me.TextBox96.Size = New System.Drawing.Size(28, 19)
        Me.TextBox96.TabIndex = 10
        Me.TextBox96.Text = "11"
        '
        'TextBox95
        '
        Me.TextBox95.Location = New System.Drawing.Point(40, 121)
        Me.TextBox95.Name = "TextBox95"
        Me.TextBox95.Size = New System.Drawing.Size(28, 19)
        Me.TextBox95.TabIndex = 11
        Me.TextBox95.Text = "12"
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(76, 14)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(42, 23)
        Me.Button22.TabIndex = 12
        Me.Button22.Text = "2x2"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(76, 38)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(42, 23)
        Me.Button23.TabIndex = 13
        Me.Button23.Text = "2x3"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(76, 62)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(42, 23)
        Me.Button24.TabIndex = 14
        Me.Button24.Text = "2x4"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(76, 86)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(42, 23)
        Me.Button25.TabIndex = 15
        Me.Button25.Text = "2x5"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(122, 14)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(80, 23)
        Me.Button26.TabIndex = 16
        Me.Button26.Text = "2x6 (A)"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(122, 38)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(80, 23)
        Me.Button27.TabIndex = 17
        Me.Button27.Text = "2x6 (B)"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(122, 68)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(80, 14)
        Me.Label21.TabIndex = 18
        Me.Label21.Text = "Back Color"
        '
        'TextBox97
        '
        Me.TextBox97.Location = New System.Drawing.Point(122, 84)
        Me.TextBox97.Name = "TextBox97"
        Me.TextBox97.Size = New System.Drawing.Size(40, 19)
        Me.TextBox97.TabIndex = 19
        Me.TextBox97.Text = "1"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(1050, 228)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(102, 56)
        Me.ListBox1.TabIndex = 51
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 12
        Me.ListBox2.Location = New System.Drawing.Point(1158, 228)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(102, 56)
        Me.ListBox2.TabIndex = 52
        '
        'CheckBox39
        '
        Me.CheckBox39.Location = New System.Drawing.Point(642, 289)
        Me.CheckBox39.Name = "CheckBox39"
        Me.CheckBox39.Size = New System.Drawing.Size(125, 18)
        Me.CheckBox39.TabIndex = 53
        Me.CheckBox39.Text = "Absorb Kick Back"
        Me.CheckBox39.UseVisualStyleBackColor = True
        '
        'TextBox72
        '
        Me.TextBox72.Location = New System.Drawing.Point(769, 288)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.Size = New System.Drawing.Size(36, 19)
        Me.TextBox72.TabIndex = 54
        Me.TextBox72.Text = "0.8"
        '
        'TextBox73
        '
        Me.TextBox73.Location = New System.Drawing.Point(807, 288)
        Me.TextBox73.Name = "TextBox73"
        Me.TextBox73.Size = New System.Drawing.Size(36, 19)
        Me.TextBox73.TabIndex = 55
        Me.TextBox73.Text = "0.0"
        '
        'CheckBox47
        '
        Me.CheckBox47.Location = New System.Drawing.Point(849, 289)
        Me.CheckBox47.Name = "CheckBox47"
        Me.CheckBox47.Size = New System.Drawing.Size(112, 18)
        Me.CheckBox47.TabIndex = 56
        Me.CheckBox47.Text = "Amp Saturation"
        Me.CheckBox47.UseVisualStyleBackColor = True
        '
        'TextBox83
        '
        Me.TextBox83.Location = New System.Drawing.Point(963, 288)
        Me.TextBox83.Name = "TextBox83"
        Me.TextBox83.Size = New System.Drawing.Size(36, 19)
        Me.TextBox83.TabIndex = 57
        Me.TextBox83.Text = "0.80"
        '
        'TextBox82
        '
        Me.TextBox82.Location = New System.Drawing.Point(1001, 288)
        Me.TextBox82.Name = "TextBox82"
        Me.TextBox82.Size = New System.Drawing.Size(36, 19)
        Me.TextBox82.TabIndex = 58
        Me.TextBox82.Text = "0.70"
        '
        'CheckBox34
        '
        Me.CheckBox34.Location = New System.Drawing.Point(642, 311)
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox34.Size = New System.Drawing.Size(105, 18)
        Me.CheckBox34.TabIndex = 59
        Me.CheckBox34.Text = "Current Limit"
        Me.CheckBox34.UseVisualStyleBackColor = True
        '
        'TextBox69
        '
        Me.TextBox69.Location = New System.Drawing.Point(749, 310)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.Size = New System.Drawing.Size(42, 19)
        Me.TextBox69.TabIndex = 60
        Me.TextBox69.Text = "-0.20"
        '
        'TextBox70
        '
        Me.TextBox70.Location = New System.Drawing.Point(793, 310)
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Size = New System.Drawing.Size(36, 19)
        Me.TextBox70.TabIndex = 61
        Me.TextBox70.Text = "0.20"
        '
        'CheckBox43
        '
        Me.CheckBox43.Location = New System.Drawing.Point(835, 311)
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox43.Size = New System.Drawing.Size(92, 18)
        Me.CheckBox43.TabIndex = 62
        Me.CheckBox43.Text = "Poison Rcv."
        Me.CheckBox43.UseVisualStyleBackColor = True
        '
        'TextBox76
        '
        Me.TextBox76.Location = New System.Drawing.Point(929, 310)
        Me.TextBox76.Name = "TextBox76"
        Me.TextBox76.Size = New System.Drawing.Size(36, 19)
        Me.TextBox76.TabIndex = 63
        Me.TextBox76.Text = "0.1"
        '
        'TextBox78
        '
        Me.TextBox78.Location = New System.Drawing.Point(967, 310)
        Me.TextBox78.Name = "TextBox78"
        Me.TextBox78.Size = New System.Drawing.Size(36, 19)
        Me.TextBox78.TabIndex = 64
        Me.TextBox78.Text = "1"
        '
        'CheckBox42
        '
        Me.CheckBox42.Location = New System.Drawing.Point(1009, 311)
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox42.Size = New System.Drawing.Size(105, 18)
        Me.CheckBox42.TabIndex = 65
        Me.CheckBox42.Text = "Add Back Echo"
        Me.CheckBox42.UseVisualStyleBackColor = True
        '
        'CheckBox38
        '
        Me.CheckBox38.Location = New System.Drawing.Point(642, 333)
        Me.CheckBox38.Name = "CheckBox38"
        Me.CheckBox38.Size = New System.Drawing.Size(125, 18)
        Me.CheckBox38.TabIndex = 66
        Me.CheckBox38.Text = "Over/Under Shoot"
        Me.CheckBox38.UseVisualStyleBackColor = True
        '
        'TextBox80
        '
        Me.TextBox80.Location = New System.Drawing.Point(769, 332)
        Me.TextBox80.Name = "TextBox80"
        Me.TextBox80.Size = New System.Drawing.Size(36, 19)
        Me.TextBox80.TabIndex = 67
        Me.TextBox80.Text = "0.3"
        '
        'CheckBox40
        '
        Me.CheckBox40.Location = New System.Drawing.Point(811, 333)
        Me.CheckBox40.Name = "CheckBox40"
        Me.CheckBox40.Size = New System.Drawing.Size(86, 18)
        Me.CheckBox40.TabIndex = 68
        Me.CheckBox40.Text = "Drive Duty"
        Me.CheckBox40.UseVisualStyleBackColor = True
        '
        'TextBox74
        '
        Me.TextBox74.Location = New System.Drawing.Point(899, 332)
        Me.TextBox74.Name = "TextBox74"
        Me.TextBox74.Size = New System.Drawing.Size(36, 19)
        Me.TextBox74.TabIndex = 69
        Me.TextBox74.Text = "0.25"
        '
        'TextBox81
        '
        Me.TextBox81.Location = New System.Drawing.Point(937, 332)
        Me.TextBox81.Name = "TextBox81"
        Me.TextBox81.Size = New System.Drawing.Size(36, 19)
        Me.TextBox81.TabIndex = 70
        Me.TextBox81.Text = "1"
        '
        'CheckBox41
        '
        Me.CheckBox41.Location = New System.Drawing.Point(979, 333)
        Me.CheckBox41.Name = "CheckBox41"
        Me.CheckBox41.Size = New System.Drawing.Size(105, 18)
        Me.CheckBox41.TabIndex = 71
        Me.CheckBox41.Text = "X'tal V.Dist."
        Me.CheckBox41.UseVisualStyleBackColor = True
        '
        'TextBox75
        '
        Me.TextBox75.Location = New System.Drawing.Point(1086, 332)
        Me.TextBox75.Name = "TextBox75"
        Me.TextBox75.Size = New System.Drawing.Size(36, 19)
        Me.TextBox75.TabIndex = 72
        Me.TextBox75.Text = "0.1"
        '
        'CheckBox32
        '
        Me.CheckBox32.Location = New System.Drawing.Point(642, 355)
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Size = New System.Drawing.Size(105, 18)
        Me.CheckBox32.TabIndex = 73
        Me.CheckBox32.Text = "Back. V.Dist."
        Me.CheckBox32.UseVisualStyleBackColor = True
        '
        'TextBox64
        '
        Me.TextBox64.Location = New System.Drawing.Point(749, 354)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Size = New System.Drawing.Size(36, 19)
        Me.TextBox64.TabIndex = 74
        Me.TextBox64.Text = "0.2"
        '
        'CheckBox37
        '
        Me.CheckBox37.Location = New System.Drawing.Point(791, 355)
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox37.Size = New System.Drawing.Size(138, 18)
        Me.CheckBox37.TabIndex = 75
        Me.CheckBox37.Text = "Source Integration"
        Me.CheckBox37.UseVisualStyleBackColor = True
        '
        'CheckBox44
        '
        Me.CheckBox44.Location = New System.Drawing.Point(935, 355)
        Me.CheckBox44.Name = "CheckBox44"
        Me.CheckBox44.Size = New System.Drawing.Size(99, 18)
        Me.CheckBox44.TabIndex = 76
        Me.CheckBox44.Text = "Poison X'mit"
        Me.CheckBox44.UseVisualStyleBackColor = True
        '
        'CheckBox15
        '
        Me.CheckBox15.Location = New System.Drawing.Point(384, 359)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(104, 18)
        Me.CheckBox15.TabIndex = 77
        Me.CheckBox15.Text = "Show Process"
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'CheckBox18
        '
        Me.CheckBox18.Location = New System.Drawing.Point(490, 359)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(140, 18)
        Me.CheckBox18.TabIndex = 78
        Me.CheckBox18.Text = "Save Control Script"
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button17)
        Me.GroupBox4.Controls.Add(Me.Button18)
        Me.GroupBox4.Controls.Add(Me.Button19)
        Me.GroupBox4.Controls.Add(Me.TextBox66)
        Me.GroupBox4.Controls.Add(Me.RadioButton23)
        Me.GroupBox4.Controls.Add(Me.RadioButton24)
        Me.GroupBox4.Controls.Add(Me.RadioButton25)
        Me.GroupBox4.Controls.Add(Me.ListBox4)
        Me.GroupBox4.Controls.Add(Me.TextBox65)
        Me.GroupBox4.Controls.Add(Me.Label44)
        Me.GroupBox4.Enabled = False
        Me.GroupBox4.Location = New System.Drawing.Point(1130, 288)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(130, 116)
        Me.GroupBox4.TabIndex = 79
        Me.GroupBox4.Text = "Debug"
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(6, 14)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(58, 23)
        Me.Button17.TabIndex = 0
        Me.Button17.Text = "Receive"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(66, 14)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(58, 23)
        Me.Button18.TabIndex = 1
        Me.Button18.Text = "Rev.Calc"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(6, 38)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(58, 23)
        Me.Button19.TabIndex = 2
        Me.Button19.Text = "Freq."
        Me.Button19.UseVisualStyleBackColor = True
        '
        'TextBox66
        '
        Me.TextBox66.Location = New System.Drawing.Point(68, 40)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Size = New System.Drawing.Size(44, 19)
        Me.TextBox66.TabIndex = 3
        Me.TextBox66.Text = "0.00"
        '
        'RadioButton23
        '
        Me.RadioButton23.Checked = True
        Me.RadioButton23.Location = New System.Drawing.Point(6, 63)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(40, 18)
        Me.RadioButton23.TabIndex = 4
        Me.RadioButton23.Text = "M1"
        Me.RadioButton23.UseVisualStyleBackColor = True
        '
        'RadioButton24
        '
        Me.RadioButton24.Location = New System.Drawing.Point(46, 63)
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.Size = New System.Drawing.Size(40, 18)
        Me.RadioButton24.TabIndex = 5
        Me.RadioButton24.Text = "M2"
        Me.RadioButton24.UseVisualStyleBackColor = True
        '
        'RadioButton25
        '
        Me.RadioButton25.Location = New System.Drawing.Point(86, 63)
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton25.Size = New System.Drawing.Size(40, 18)
        Me.RadioButton25.TabIndex = 6
        Me.RadioButton25.Text = "M3"
        Me.RadioButton25.UseVisualStyleBackColor = True
        '
        'ListBox4
        '
        Me.ListBox4.FormattingEnabled = True
        Me.ListBox4.ItemHeight = 12
        Me.ListBox4.Location = New System.Drawing.Point(6, 84)
        Me.ListBox4.Name = "ListBox4"
        Me.ListBox4.Size = New System.Drawing.Size(60, 28)
        Me.ListBox4.TabIndex = 7
        '
        'TextBox65
        '
        Me.TextBox65.Location = New System.Drawing.Point(68, 86)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Size = New System.Drawing.Size(24, 19)
        Me.TextBox65.TabIndex = 8
        Me.TextBox65.Text = "0"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(94, 89)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(34, 14)
        Me.Label44.TabIndex = 9
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(4, 361)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(40, 14)
        Me.Label22.TabIndex = 80
        Me.Label22.Text = "Width"
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(44, 358)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(40, 19)
        Me.TextBox15.TabIndex = 81
        Me.TextBox15.Text = "15"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(88, 361)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(62, 14)
        Me.Label15.TabIndex = 82
        Me.Label15.Text = "Disp.Delay"
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(150, 358)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(40, 19)
        Me.TextBox25.TabIndex = 83
        Me.TextBox25.Text = "1"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(194, 361)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(44, 14)
        Me.Label23.TabIndex = 84
        Me.Label23.Text = "Repeat"
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(238, 358)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(40, 19)
        Me.TextBox26.TabIndex = 85
        Me.TextBox26.Text = "15"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(282, 361)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(46, 14)
        Me.Label16.TabIndex = 86
        Me.Label16.Text = "L.Scale"
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(328, 358)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(40, 19)
        Me.TextBox27.TabIndex = 87
        Me.TextBox27.Text = "1"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(4, 380)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(76, 24)
        Me.Button2.TabIndex = 88
        Me.Button2.Text = "Calc"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(82, 380)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(60, 24)
        Me.Button8.TabIndex = 89
        Me.Button8.Text = "Redraw"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(144, 380)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(56, 24)
        Me.Button5.TabIndex = 90
        Me.Button5.Text = "Ideal"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(202, 380)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(52, 24)
        Me.Button6.TabIndex = 91
        Me.Button6.Text = "Peak"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(256, 380)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(78, 24)
        Me.Button3.TabIndex = 92
        Me.Button3.Text = "Th vs Peek"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(336, 380)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(74, 24)
        Me.Button7.TabIndex = 93
        Me.Button7.Text = "Z vs Peek"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(412, 380)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(56, 24)
        Me.Button9.TabIndex = 94
        Me.Button9.Text = "best Z"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(470, 380)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(84, 24)
        Me.Button20.TabIndex = 95
        Me.Button20.Text = "Load Status"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(556, 380)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(76, 24)
        Me.Button10.TabIndex = 96
        Me.Button10.Text = "Run Script"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(634, 380)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(44, 24)
        Me.Button21.TabIndex = 97
        Me.Button21.Text = "List"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(680, 380)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(24, 24)
        Me.Button13.TabIndex = 98
        Me.Button13.Text = "X"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(706, 380)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(24, 24)
        Me.Button11.TabIndex = 99
        Me.Button11.Text = "<"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(732, 380)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(24, 24)
        Me.Button12.TabIndex = 100
        Me.Button12.Text = ">"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(758, 380)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(24, 24)
        Me.Button14.TabIndex = 101
        Me.Button14.Text = "^"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(784, 380)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(24, 24)
        Me.Button15.TabIndex = 102
        Me.Button15.Text = "v"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(816, 385)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(224, 14)
        Me.Label19.TabIndex = 103
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1100, -200)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 104
        Me.Button1.Text = "Calc.exe"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(1180, -100)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 105
        Me.Button4.Text = "Source"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(1100, -100)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(80, 18)
        Me.CheckBox3.TabIndex = 106
        Me.CheckBox3.Text = "Spare"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(2, 412)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(630, 89)
        Me.PictureBox1.TabIndex = 107
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(2, 503)
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(630, 89)
        Me.PictureBox2.TabIndex = 108
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(2, 594)
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(630, 89)
        Me.PictureBox3.TabIndex = 109
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(2, 685)
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(630, 89)
        Me.PictureBox4.TabIndex = 110
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(2, 776)
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(630, 89)
        Me.PictureBox5.TabIndex = 111
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(634, 412)
        Me.PictureBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(630, 89)
        Me.PictureBox6.TabIndex = 112
        Me.PictureBox6.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(634, 503)
        Me.PictureBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(630, 89)
        Me.PictureBox7.TabIndex = 113
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Location = New System.Drawing.Point(634, 594)
        Me.PictureBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(630, 89)
        Me.PictureBox8.TabIndex = 114
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Location = New System.Drawing.Point(634, 685)
        Me.PictureBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(630, 89)
        Me.PictureBox9.TabIndex = 115
        Me.PictureBox9.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Location = New System.Drawing.Point(634, 776)
        Me.PictureBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(630, 89)
        Me.PictureBox10.TabIndex = 116
        Me.PictureBox10.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Location = New System.Drawing.Point(2, 867)
        Me.PictureBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(630, 89)
        Me.PictureBox11.TabIndex = 117
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.Location = New System.Drawing.Point(634, 867)
        Me.PictureBox12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(630, 89)
        Me.PictureBox12.TabIndex = 118
        Me.PictureBox12.TabStop = False
        '
        'Timer1
        '
        '
        'Timer2
        '
        '
        'OpenFileDialog1
        '
        '
        'SaveFileDialog1
        '
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'Process1
        '
        Me.Process1.SynchronizingObject = Me
        '
        'Form1
        '
        Me.AllowDrop = True
        Me.ClientSize = New System.Drawing.Size(1264, 960)
        Me.Controls.Add(Me.ListBox3)
        Me.Controls.Add(Me.ListBox5)
        Me.Controls.Add(Me.TextBox42)
        Me.Controls.Add(Me.TextBox43)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBox14)
        Me.Controls.Add(Me.CheckBox46)
        Me.Controls.Add(Me.TextBox59)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.TextBox38)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.TextBox39)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.TextBox41)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.CheckBox17)
        Me.Controls.Add(Me.CheckBox16)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox9)
        Me.Controls.Add(Me.CheckBox20)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.CheckBox11)
        Me.Controls.Add(Me.CheckBox14)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.TextBox40)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.TextBox21)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.TextBox22)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.TextBox23)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.TextBox33)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.TextBox34)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.TextBox35)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.TextBox36)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.CheckBox39)
        Me.Controls.Add(Me.TextBox72)
        Me.Controls.Add(Me.TextBox73)
        Me.Controls.Add(Me.CheckBox47)
        Me.Controls.Add(Me.TextBox83)
        Me.Controls.Add(Me.TextBox82)
        Me.Controls.Add(Me.CheckBox34)
        Me.Controls.Add(Me.TextBox69)
        Me.Controls.Add(Me.TextBox70)
        Me.Controls.Add(Me.CheckBox43)
        Me.Controls.Add(Me.TextBox76)
        Me.Controls.Add(Me.TextBox78)
        Me.Controls.Add(Me.CheckBox42)
        Me.Controls.Add(Me.CheckBox38)
        Me.Controls.Add(Me.TextBox80)
        Me.Controls.Add(Me.CheckBox40)
        Me.Controls.Add(Me.TextBox74)
        Me.Controls.Add(Me.TextBox81)
        Me.Controls.Add(Me.CheckBox41)
        Me.Controls.Add(Me.TextBox75)
        Me.Controls.Add(Me.CheckBox32)
        Me.Controls.Add(Me.TextBox64)
        Me.Controls.Add(Me.CheckBox37)
        Me.Controls.Add(Me.CheckBox44)
        Me.Controls.Add(Me.CheckBox15)
        Me.Controls.Add(Me.CheckBox18)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.TextBox15)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TextBox25)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.TextBox26)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TextBox27)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.PictureBox9)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.PictureBox12)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pulser to Receiver /　送信から受信まで"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
