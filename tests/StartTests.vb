Imports System.Net.NetworkInformation
Imports System.Reflection

''' <summary>
''' Starts the program through its entry point without a licence, and shows the main window, to
''' check what startup builds and shows.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartWithoutLicenceOpensLicMngrWithThisPcsAdapters()
        Scratch(False)
        Dim licenceText As String = Nothing
        ' Taking this count first lets the end check that starting without a licence opened no
        ' extra main window.
        Dim mainWindows As Integer = Application.OpenForms.OfType(Of Form1)().Count()
        Dim boxes As List(Of String) = Answering({}, Sub()
                                                         ' Module0.main blocks while the licence window is
                                                         ' open, so a UI timer checks every 100 ms. When the
                                                         ' LicMngr window is visible, it keeps the window's
                                                         ' text and then closes it.
                                                         Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
                                                         AddHandler closer.Tick, Sub()
                                                                                     Dim lic As LicMngr = Application.OpenForms.OfType(Of LicMngr)().FirstOrDefault()
                                                                                     If lic IsNot Nothing AndAlso lic.Visible Then licenceText = lic.TextBox1.Text : lic.Close()
                                                                                 End Sub
                                                         closer.Start()
                                                         Module0.main(New String() {})
                                                         closer.Dispose()
                                                     End Sub)
        ' Two message boxes come before the licence window: the free-licence notice first, then
        ' the missing-file notice.
        Assert.Contains("FreeLicense", boxes(0))
        Assert.Contains("License File Not Exist On Disktop", boxes(1))
        Assert.Contains("Computer Name," & Environment.MachineName, licenceText)
        ' Every non-loopback adapter that has a hardware address must appear as six
        ' colon-separated hex pairs, followed by a comma and its description.
        For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces().Where(Function(n) n.NetworkInterfaceType <> NetworkInterfaceType.Loopback AndAlso n.GetPhysicalAddress().GetAddressBytes().Length > 0)
            Assert.Matches("([0-9A-F]{2}:){5}[0-9A-F]{2}," & nic.Description, licenceText)
        Next
        Assert.Equal(mainWindows, Application.OpenForms.OfType(Of Form1)().Count())
    End Sub

    <Fact>
    Public Sub MainWindowCreatesEveryComponentAndFinishesLoad()
        Scratch()
        OnUi(Sub()
                 Dim f As Form1 = ShownForm1()
                 Assert.False(CBool(Field(f, "bStartUpFlg")))
                 Assert.Equal(10, f.ListBox1.Items.Count)
                 ' VB keeps each WithEvents member in a field named with a leading underscore.
                 ' Each such component must exist and be placed in a parent or a menu. Drop-downs
                 ' are skipped because they are not parented.
                 For Each fi As FieldInfo In GetType(Form1).GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(x) GetType(System.ComponentModel.Component).IsAssignableFrom(x.FieldType) AndAlso x.Name.StartsWith("_"))
                     Dim c As Object = fi.GetValue(f)
                     Assert.True(c IsNot Nothing, fi.Name & " is Nothing")
                     If TypeOf c Is Control AndAlso Not TypeOf c Is ToolStripDropDown Then Assert.True(CType(c, Control).Parent IsNot Nothing, fi.Name & " has no parent")
                     If TypeOf c Is ToolStripItem Then Assert.True(CType(c, ToolStripItem).Owner IsNot Nothing, fi.Name & " is in no menu")
                 Next
                 f.Close()
             End Sub)
    End Sub
End Class
