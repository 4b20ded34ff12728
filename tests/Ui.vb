' Test helpers: every window lives on one UI thread, as in the program; modal boxes are answered
' from a timer on that thread; Form1 is created in a scratch folder, behind the licence check.
Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

Friend Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private uiThread As Thread

    ''' <summary>Runs the action on the UI thread and waits for it.</summary>
    Sub OnUi(ByVal action As Action)
        If Thread.CurrentThread Is uiThread Then action() : Return
        SyncLock work
            If uiThread Is Nothing Then
                uiThread = New Thread(Sub()
                                          For Each a As Action In work.GetConsumingEnumerable()
                                              a()
                                          Next
                                      End Sub)
                uiThread.SetApartmentState(ApartmentState.STA)
                uiThread.IsBackground = True
                uiThread.Start()
            End If
        End SyncLock
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             action()
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(ex)
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>A new empty folder made the current directory, with the shipped Last.ini when asked.</summary>
    Function Scratch(Optional ByVal withLastIni As Boolean = True) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "ptor-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        If withLastIni Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Last.ini"), Path.Combine(dir, "Last.ini"))
        Environment.CurrentDirectory = dir
        Return dir
    End Function

    ''' <summary>Form1 as the program builds it, shown, Form1_Load run; call on the UI thread.</summary>
    Function ShownForm1() As Form1
        Dim f As New Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Calls a Private method of the form by name, overloads chosen by the arguments.</summary>
    Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Try
            Return target.GetType().InvokeMember(name, BindingFlags.InvokeMethod Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance, Nothing, target, args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Throw
        End Try
    End Function

    ''' <summary>A copy of one of the form's Private arrays.</summary>
    Function Arr(ByVal f As Form1, ByVal name As String) As Double()
        Return CType(CType(Field(f, name), Double()).Clone(), Double())
    End Function

    ''' <summary>The panel as it stands on the screen; the caller disposes it.</summary>
    Function Panel(ByVal pic As PictureBox) As Bitmap
        Dim r As Rectangle = pic.RectangleToScreen(pic.ClientRectangle)
        Dim bmp As New Bitmap(r.Width, r.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.CopyFromScreen(r.Location, Point.Empty, r.Size)
        End Using
        Return bmp
    End Function

    ''' <summary>A Private field of the form.</summary>
    Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    ''' <summary>
    ''' Runs the action on the UI thread while a timer answers each modal box in turn: an answer is
    ''' typed into an InputBox or a file dialog and OK pressed, or names the button to press ("OK",
    ''' "Cancel", "Yes"…);
    ''' with no answers left the box is pressed OK. Returns the texts the boxes showed.
    ''' </summary>
    Function Answering(ByVal answers As IEnumerable(Of String), ByVal action As Action) As List(Of String)
        Dim shown As New List(Of String)
        Dim pending As New Queue(Of String)(answers)
        OnUi(Sub()
                 Dim t As New System.Windows.Forms.Timer With {.Interval = 50}
                 AddHandler t.Tick, Sub()
                                        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                            Dim message As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                            shown.Add(box.Text & ":" & If(message IsNot Nothing, CStr(message.GetValue(box)), String.Join("|", box.Controls.OfType(Of Label)().Select(Function(l) l.Text))))
                                            Dim answer As String = If(pending.Count > 0, pending.Dequeue(), "OK")
                                            Dim input As Control = box.Controls.OfType(Of TextBox)().FirstOrDefault()
                                            If input Is Nothing Then input = box.Controls.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                            Dim button As Button = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = answer)
                                            If input IsNot Nothing AndAlso answer <> "Cancel" Then input.Text = answer : button = If(CType(box.AcceptButton, Button), box.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK"))
                                            If button IsNot Nothing Then button.PerformClick() Else box.Close()
                                        Next
                                    End Sub
                 t.Start()
                 Try
                     action()
                 Finally
                     t.Dispose()
                 End Try
             End Sub)
        Return shown
    End Function
End Module
