Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one UI thread, as the program does, and answers the modal dialogs
''' and message boxes that they open while a test's action runs.
''' </summary>
Public Module Ui
    Private marshal As Control
    Private ReadOnly answers As New List(Of Func(Of Form, Boolean))
    Private unexpected As String
    ''' <summary>Caption and text of each message box shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The folder that stands for the user's application data in the tests.</summary>
    Public ReadOnly ConfigHome As String = Path.Combine(Path.GetTempPath(), "galdatia-tests-" & Process.GetCurrentProcess().Id)

    Private Sub EnsureStarted()
        If marshal IsNot Nothing Then Return
        Directory.CreateDirectory(ConfigHome)
        ' Mono's file dialogs start in the user's desktop folder, which a new machine may lack.
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", ConfigHome)
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                marshal = New Control()
                                marshal.CreateControl()
                                Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
                                AddHandler timer.Tick, AddressOf AnswerOpenDialogs
                                ' An exception that escapes an event handler fails the test; without
                                ' a handler Mono would end every message loop instead.
                                AddHandler Application.ThreadException, Sub(s, e) unexpected &= "unhandled exception: " & e.Exception.ToString()
                                timer.Start()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
    End Sub

    Private waitedSince As Date = Date.MaxValue

    Private Sub AnswerOpenDialogs(ByVal sender As Object, ByVal e As EventArgs)
        Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
        If top Is Nothing Then
            waitedSince = Date.MaxValue
            Return
        End If
        For Each a As Func(Of Form, Boolean) In answers.ToList()
            Try
                If a(top) Then
                    answers.Remove(a)
                    waitedSince = Date.MaxValue
                    Return
                End If
            Catch ex As Exception
                answers.Remove(a)
                unexpected &= "answering " & top.GetType().Name & ": " & ex.ToString()
            End Try
        Next
        If waitedSince = Date.MaxValue Then waitedSince = Date.Now
        If (Date.Now - waitedSince).TotalSeconds > 5 Then
            ' Nobody expected this dialog: close it so that the test fails instead of hanging.
            unexpected &= "unexpected dialog " & top.GetType().Name & ": " & top.Text & " " & MessageText(top) & vbLf
            top.DialogResult = DialogResult.Cancel
            top.Close()
            waitedSince = Date.MaxValue
        End If
    End Sub

    ''' <summary>The text of a message box form.</summary>
    Public Function MessageText(ByVal f As Form) As String
        Dim fi = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(fi Is Nothing, "", CStr(fi.GetValue(f)))
    End Function

    Private stuck As Boolean

    ''' <summary>Runs action on the UI thread and waits for it; the expected dialogs must all have
    ''' been answered by its end.</summary>
    Public Sub Run(ByVal action As Action)
        EnsureStarted()
        If stuck Then Throw New TimeoutException("the UI thread is still in an earlier test")
        Dim err As Exception = Nothing
        Dim done As IAsyncResult = marshal.BeginInvoke(Sub()
                                                           unexpected = Nothing
                                                           Try
                                                               action()
                                                           Catch ex As Exception
                                                               err = ex
                                                           End Try
                                                       End Sub)
        ' A test that never returns fails, and the later ones at once, instead of holding up the run.
        stuck = Not done.AsyncWaitHandle.WaitOne(TimeSpan.FromMinutes(3))
        If stuck Then Throw New TimeoutException("the UI thread did not return")
        Dim left As Integer = 0
        marshal.Invoke(Sub()
                           left = answers.Count
                           answers.Clear()
                       End Sub)
        If err IsNot Nothing Then Throw New Exception("on the UI thread: " & err.ToString(), err)
        If unexpected IsNot Nothing Then Throw New Exception(unexpected)
        If left > 0 Then Throw New Exception(left & " expected dialog(s) never opened")
    End Sub

    ''' <summary>Runs an answer after the timer's tick has returned: Mono fires no tick while one
    ''' runs, so a dialog that the answer opens could otherwise be neither answered nor closed.</summary>
    Private Sub Later(ByVal f As Form, ByVal answer As Action)
        f.BeginInvoke(New Action(Sub()
                                     Try
                                         answer()
                                     Catch ex As Exception
                                         unexpected &= "answering " & f.GetType().Name & ": " & ex.ToString()
                                     End Try
                                 End Sub))
    End Sub

    ''' <summary>Answers the next file or folder dialog, which Mono shows as a CommonDialog form,
    ''' with handler (e.g. press its OK button).</summary>
    Public Sub AnswerCommonDialog(ByVal handler As Action(Of Form))
        answers.Add(Function(f As Form)
                        If f.GetType().Name <> "DialogForm" Then Return False
                        Later(f, Sub() handler(f))
                        Return True
                    End Function)
    End Sub

    ''' <summary>Answers the next open or save dialog as a user does: the file name is typed into
    ''' its name box and the dialog's OK (Open or Save) is pressed.</summary>
    Public Sub AnswerFileDialog(ByVal file As String)
        AnswerCommonDialog(Sub(f)
                               AllControls(f).OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                               DirectCast(f.AcceptButton, Button).PerformClick()
                           End Sub)
    End Sub

    ''' <summary>Answers the next modal form of type T with handler (on the UI thread).</summary>
    Public Sub Answer(Of T As Form)(ByVal handler As Action(Of T))
        answers.Add(Function(f As Form)
                        If TypeOf f IsNot T Then Return False
                        Later(f, Sub() handler(DirectCast(f, T)))
                        Return True
                    End Function)
    End Sub

    ''' <summary>Answers the next message box by pressing the button that gives result.</summary>
    Public Sub AnswerMsgBox(ByVal result As DialogResult)
        answers.Add(Function(f As Form)
                        If f.GetType().Name <> "MessageBoxForm" Then Return False
                        Messages.Add(f.Text & ": " & MessageText(f))
                        f.DialogResult = result
                        Return True
                    End Function)
    End Sub

    ''' <summary>Calls a control's protected On... event raiser, as a mouse, key or drop does.</summary>
    Public Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>Clicks the page where a user would, as Mono hands a click on a disabled row to the
    ''' form: the press in the row's coordinates, then the click in the form's.</summary>
    Public Sub ClickPage(ByVal main As FrmMain, ByVal x As Integer, ByVal y As Integer)
        Raise(main, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x - 372, 0, 0))
        Raise(main, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ''' <summary>Types text into slot 1's title (y 60) or caption (y 130) as a user does: a click on
    ''' the page (pressed on a disabled row, which Mono hands to the form) opens the editor, and
    ''' leaving it stores the text.</summary>
    Public Sub TypeOnPage(ByVal main As FrmMain, ByVal y As Integer, ByVal editor As RichTextBox, ByVal text As String)
        ClickPage(main, 420, y)
        editor.SelectedText = text
        main.TabCon.Focus()
    End Sub

    Public Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Private fresh As Dictionary(Of Reflection.FieldInfo, Object)

    ''' <summary>Puts MdlMain's globals back as a new process has them, so that each test starts
    ''' from the program's own start state.</summary>
    Private Sub ResetGlobals()
        Dim fields = GetType(MdlMain).GetFields(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static).Where(Function(f) Not f.IsLiteral AndAlso Not f.IsInitOnly)
        If fresh Is Nothing Then
            fresh = fields.ToDictionary(Function(f) f, Function(f) If(TypeOf f.GetValue(Nothing) Is Array, DirectCast(f.GetValue(Nothing), Array).Clone(), f.GetValue(Nothing)))
        End If
        For Each kv In fresh
            kv.Key.SetValue(Nothing, If(TypeOf kv.Value Is Array, DirectCast(kv.Value, Array).Clone(), kv.Value))
        Next
    End Sub

    ''' <summary>Starts the main window as the program does: a new FrmMain is shown, its Load runs
    ''' and the start dialog is answered. Unless keepFiles is set, the program's folder is emptied
    ''' first, as on a machine where it never ran. Load takes the command line as an album path:
    ''' the test host's own arguments are none, and the program says so.</summary>
    Public Function StartMain(Optional ByVal keepFiles As Boolean = False) As FrmMain
        Dim main As FrmMain = Nothing
        EnsureStarted()
        If Not keepFiles AndAlso Directory.Exists(EnvPath) Then Directory.Delete(EnvPath, True)
        Run(Sub()
                galdatia.My.MyProject.Forms.FrmMain = Nothing
                ResetGlobals()
                Answer(Of FrmAboutStart)(Sub(f) f.BtnOK.PerformClick())
                If Interaction.Command() <> "" Then AnswerMsgBox(DialogResult.OK)
                main = galdatia.My.MyProject.Forms.FrmMain
                main.Show()
            End Sub)
        Return main
    End Function

    ''' <summary>The folder of the program's own files (EnvPath).</summary>
    Public ReadOnly Property EnvPath As String
        Get
            Return Path.Combine(ConfigHome, "WorkPhotoMaker")
        End Get
    End Property

    ''' <summary>Writes a plain JPEG photo of the given size and colour for a test to use.</summary>
    Public Function MakePhoto(ByVal file As String, ByVal w As Integer, ByVal h As Integer, ByVal c As Color) As String
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Using b As New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(c)
            End Using
            b.Save(file, Imaging.ImageFormat.Jpeg)
        End Using
        Return file
    End Function
End Module
