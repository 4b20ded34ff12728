Imports System.Math                 '数学関係のモジュールをインポートする 
Imports Microsoft.VisualBasic.DateAndTime
Imports System.IO                   'USBファイル存在するか確認用
Imports System.Drawing.Drawing2D    'グラフの異常値ラインを表示するために必要
Imports System.Drawing.Printing     'プリンタ用

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "メンバー定義"

#End Region

#Region "SaveImageToStringArray"
#End Region

#Region "ChartDataReader"

    '使用する変数*(宣言)
    Private Const maxdata As Double = 32768         ''短整数データのフルスケール

    ''' <summary>
    ''' As a Const, 5 is fixed when the program is built and copied into every place that reads it,
    ''' so it cannot change while the program runs and any change needs a rebuild.
    ''' </summary>
    Private Const CalcWaveLength As Integer = 5 'この波形数を１行に指定する

    ''' <summary>
    ''' As a String field it holds Nothing until it is first assigned, so calling a String method
    ''' such as Trim or Length on it before then throws NullReferenceException.
    ''' </summary>
    Private sFuncType As String

    ''' <summary>
    ''' As an Integer field it is 0 until it is set; an integer division by it with \ before then
    ''' would throw DivideByZeroException, while / would give Infinity.
    ''' </summary>
    Private LargeScalePitch As Integer          '横軸ラージスケールの刻み幅

    ''' <summary>
    ''' Twelve Old_Max/Old_Min pairs follow, one pair for each suffix. Each Double starts at 0.0, so
    ''' before its first assignment a pair reads max = min = 0, a range of zero width.
    ''' </summary>
    Private Old_Max_AI As Double
    Private Old_Min_AI As Double

    Private Old_Max_II As Double
    Private Old_Min_II As Double

    Private Old_Max_XI As Double
    Private Old_Min_XI As Double

    Private Old_Max_IP As Double
    Private Old_Min_IP As Double

    ''' <summary>
    ''' Like the pairs above, this pair declares Max before Min; the order of the declarations has
    ''' no effect on the values.
    ''' </summary>
    Private Old_Max_DI As Double
    Private Old_Min_DI As Double

    Private Old_Max_CO As Double
    Private Old_Min_CO As Double

    Private Old_Max_DO As Double
    Private Old_Min_DO As Double

    Private Old_Max_OP As Double
    Private Old_Min_OP As Double

    ''' <summary>
    ''' VB identifiers ignore case, so OLD_Max_TB is the same name as Old_Max_TB. A new field with
    ''' the other casing would clash with this one, and a reference in either casing reaches this
    ''' field.
    ''' </summary>
    Private OLD_Max_TB As Double
    Private OLD_Min_TB As Double

    Private OLD_Max_BT As Double
    Private OLD_Min_BT As Double

    ''' <summary>
    ''' These two FFT pairs use the same Old_Max/Old_Min layout as the pairs above, and they also
    ''' start at 0.0.
    ''' </summary>
    Private Old_Max_FFT1 As Double
    Private Old_Min_FFT1 As Double

    Private Old_Max_FFT2 As Double
    Private Old_Min_FFT2 As Double

    ''' <summary>
    ''' This Double pair sits outside the Old_ naming; like the others, both bounds start at 0.0.
    ''' </summary>
    Private S_max As Double
    Private S_min As Double

#End Region

#Region "ZoCi変換：ChartAnalysis"

#Region "変数宣言ZoCiChart"

    '使用する変数(宣言)
    Private Const Form1Space As Integer = 150   'メインメニューの高さ

    ''' <summary>
    ''' Six String fields follow, and each is Nothing until assigned. Because they are Private, only
    ''' Form1 can reach them, and that includes every partial declaration of Form1.
    ''' </summary>
    Private sTrr As String
    Private sTf As String
    Private sToff As String
    Private sZoCo As String   'コンボボックスの変更
    Private sCoZi As String
    Private sElectrode As String

#End Region

#End Region

#Region "ZoCiChart"

#End Region

#Region "音圧波形ピーク解析：ChartPeekAnalysis"


#End Region

#Region "ChartListBox3より転記してた変数"

    ''' <summary>
    ''' Dim at class level declares a Private field, so it has the same access as the Private fields
    ''' above. A Single keeps about seven significant digits: near 86,400, the seconds in one day,
    ''' it moves in steps of about 0.0078, so it loses finer timing.
    ''' </summary>
    Dim TimerOflistbox3 As Single               'タイマー用  ListBox3解析関数
    ''' <summary>
    ''' This String is a copy of the text stored last. It is not a live link to the list's
    ''' selection, so it goes stale until the field is assigned again.
    ''' </summary>
    Dim CurrentItemforList3 As String           'ListBox3の現在の表示

#End Region

#Region "ChartListBox5より転記してた変数"

    '使用する変数(宣言)
    Dim TimerOflistbox5 As Single               'タイマー用
    ''' <summary>
    ''' Like its ListBox3 counterpart, this String is a snapshot and does not follow later changes
    ''' in the list.
    ''' </summary>
    Dim CurrentItemforList5 As String           'ListBox5の現在の表示

#End Region

#Region "ListBox1, ListBox2"

    '形式　警報　自己診断　等

    Private sZstart As String
    ''' <summary>
    ''' These String fields and the start field just above are Nothing until assigned, and they are
    ''' Private to Form1 like the other String fields.
    ''' </summary>
    Private sZstop As String
    Private sZmiddle As String
    Private sWaveType As String

#End Region

#Region "ListBox4"

#End Region

#Region "ChartFFT周波数表示：ChartFourierTransform"


#End Region

#Region "FFT演算"
    ''メニュー用
    Private iADDnum As Integer             '※PictureBoxに表示する最大音圧
    '関数を使用する場合に相対の移動量を求める
    Dim CurrentText2MouseX As Single 'マウスの現在のX座標を格納
    ''' <summary>
    ''' This is a Single like its X partner. A Single holds whole-pixel coordinates exactly up to
    ''' 16,777,216, so pixel-based relative moves computed from it lose nothing.
    ''' </summary>
    Dim CurrentText2MouseY As Single 'マウスの現在のY座標を格納
    ''' <summary>
    ''' It is 0 until assigned. A loop For i = 0 To FFTN - 1 runs no times, and an array declared
    ''' with bound FFTN - 1 has zero length, before a value is set.
    ''' </summary>
    Private FFTN As Integer     'FFT計算係数

#End Region

#Region "Analysis：ResButton：Graph計算用などのフラグ"

#End Region

#Region "SaveLoadGraphImage"

#End Region

#Region "窓関数用フラグ"

#End Region

#Region "アンプ利得"

#End Region

#Region "GraphColor"

#End Region

#Region "Serial Port Communications with Android"

#End Region

#Region "Useing Data Copy in to the Plug-in-Strofe"
    ''' <summary>
    ''' Image implements IDisposable, so the code that puts a new image here owns the old one. If
    ''' nothing disposes the old image, its GDI resources stay in use until finalization.
    ''' </summary>
    Private CapImage As Image
#End Region

#Region "PowerOn & server"
#End Region

#Region "コントロールを自動生成する"

#End Region

#Region "Windows フォーム デザイナーで必要です。"
    ''' <summary>
    ''' This is the container for non-visual components. Disposing an IContainer disposes every
    ''' component that was added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets a Sub handle this control's events through a Handles clause. Assigning a new
    ''' instance to the field moves those handlers from the old object to the new one. Friend makes
    ''' each control visible to any code in the same assembly.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Within one container, RadioButtons that keep AutoCheck on act as a single group where only
    ''' one can be checked. The parent each button is placed in therefore decides which buttons
    ''' exclude one another.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ''' <summary>
    ''' A Process is a Component and so is IDisposable; it holds an operating-system handle once a
    ''' process is started or attached through it.
    ''' </summary>
    Friend WithEvents Process1 As System.Diagnostics.Process
    ''' <summary>
    ''' Assigning a new Image to a PictureBox does not dispose the image it replaces.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton13 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    ''' <summary>
    ''' A menu item shows only where it has been added to a strip's Items or to another item's
    ''' DropDownItems. WithEvents here lets its Click event be handled through Handles.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox35 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox34 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox36 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton14 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox37 As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents ShowControlTextTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripSeparator only draws a dividing line and raises no useful Click.
    ''' </summary>
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefrectionInBackingBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This GroupBox is a container too, so RadioButtons placed directly in it form their own
    ''' group, apart from buttons in any other container.
    ''' </summary>
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton19 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton18 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton17 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox44 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton20 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents TextBox45 As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents RadioButton22 As System.Windows.Forms.RadioButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents HammingHanningHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents RadioButton24 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton23 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton25 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents ReceveOnlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ContextMenuStrip opens on right-click only for controls whose ContextMenuStrip property is
    ''' set to it. Two strips can serve different controls.
    ''' </summary>
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CRToCoZinToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ZoRLCdataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton32 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton31 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton30 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton33 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox84 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripMenuItem44 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox90 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox89 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox88 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox87 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox86 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox85 As System.Windows.Forms.TextBox
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents TextBox91 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox92 As System.Windows.Forms.TextBox
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents TextBox95 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox96 As System.Windows.Forms.TextBox
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents TextBox93 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox94 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox97 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' These last declarations name their types without a namespace, unlike the fully qualified
    ''' ones above. They behave the same only while Button, CheckBox and ToolStripMenuItem resolve
    ''' to the Windows Forms types.
    ''' </summary>
    Friend WithEvents Button27 As Button
    Friend WithEvents CheckBox48 As CheckBox
    ''' <summary>
    ''' Like the other menu items, this one raises Click to a Handles-clause Sub only after it has
    ''' been added to a menu.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem46 As ToolStripMenuItem
#End Region

End Class
