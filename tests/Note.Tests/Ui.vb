Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on a thread of its own, where the program's default form instances (My.Forms is
''' per thread) start new, and answers modal dialogs as a user would, from a timer on that thread.
''' </summary>
Public Module Ui

    ''' <summary>The program's main form: the default instance that the application framework starts.</summary>
    Public ReadOnly Property Main As Note.Form1
        Get
            Return Global.Note.My.MyProject.Forms.Form1
        End Get
    End Property

    ''' <summary>
    ''' Runs the body on a new STA thread with the main form built and shown. The form's Load, which
    ''' asks for activation first, is not run (Mono raises it from CreateControl, which is marked as
    ''' done): the tests begin behind the activation check, with what Form1_Load sets before it (the
    ''' autocomplete menu, the language box).
    ''' </summary>
    Public Sub Run(body As Action(Of Note.Form1))
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    Dim f = Main
                                    Dim h = f.Handle
                                    GetType(Control).GetField("is_created", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, True)
                                    GetType(Note.Form1).GetField("PopupMenu", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, New FastColoredTextBoxNS.AutocompleteMenu(f.RichTextBox1))
                                    f.ComboBox1.SelectedItem = f.ComboBox1.Items(0)
                                    f.Show()
                                    Pump(100)
                                    body(f)
                                Catch ex As Exception
                                    failure = ex
                                Finally
                                    For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        open.Dispose()
                                    Next
                                    Global.Note.My.MyProject.Forms.Form1 = Nothing
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(30000) Then Throw New TimeoutException("The test's window thread did not end.")
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Lets the thread's message loop run for the given time, so timers and delayed events fire.</summary>
    Public Sub Pump(ms As Integer)
        Dim sw = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While sw.ElapsedMilliseconds < ms
    End Sub

    ''' <summary>
    ''' Answers the next open window that matches, from a timer on this thread, so a modal dialog
    ''' opened after this call is answered while it waits. The answer's window is recorded.
    ''' </summary>
    Public Function Answer(match As Func(Of Form, Boolean), act As Action(Of Form)) As List(Of Form)
        Dim seen As New List(Of Form)
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 150}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    If f.Visible AndAlso Not TypeOf f Is Note.Form1 AndAlso match(f) Then
                                        tm.Stop()
                                        seen.Add(f)
                                        act(f)
                                        tm.Dispose()
                                        Return
                                    End If
                                Next
                            End Sub
        tm.Start()
        Return seen
    End Function

    ''' <summary>Answers the next window whose title is the given caption by clicking the named button.</summary>
    Public Function Press(caption As String, button As String) As List(Of Form)
        Return Answer(Function(f) f.Text = caption, Sub(f) Click(f, button))
    End Function

    ''' <summary>
    ''' Answers the next file dialog (Open or Save As) with the path, as a user types it and clicks
    ''' Open or Save. Mono's file dialog is given a moment to list its folder first.
    ''' </summary>
    Public Function ChooseFile(path As String) As List(Of Form)
        Return Answer(Function(f) f.GetType().Name = "DialogForm",
                      Sub(f)
                          Pump(1200)
                          All(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() Is GetType(ComboBox)).Text = path
                          Click(f, If(f.Text = "Open", "Open", "Save"))
                      End Sub)
    End Function

    ''' <summary>Clicks the button whose text (without its access key) or name is the given one.</summary>
    Public Sub Click(f As Form, button As String)
        Dim b = All(f).OfType(Of Button).First(Function(c) c.Text.Replace("&", "") = button OrElse c.Name = button)
        b.PerformClick()
    End Sub

    ''' <summary>Every control on the form, at any depth.</summary>
    Public Function All(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    ''' <summary>A new temporary file with the given extension and bytes.</summary>
    Public Function TempFile(extension As String, bytes As Byte()) As String
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "note-tests")).FullName
        Dim p = Path.Combine(dir, Guid.NewGuid().ToString("N").Substring(0, 8) & extension)
        File.WriteAllBytes(p, bytes)
        Return p
    End Function

End Module
