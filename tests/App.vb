''' <summary>
''' Runs the real program on one UI thread, as its users start it (LoginForm, then MainForm), and lets
''' a test click its controls, answer its dialogs and read its private state by reflection.
''' </summary>
Public Class App
    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    Public Shared ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Public Shared ReadOnly IniPath As String = Path.Combine(Folder, "Settings.ini")
    Public Shared Login As Form
    Public Shared Main As SolroLor.MainForm
    Private Shared ui As Thread
    Private Shared forms As Object

    ''' <summary>Starts the program and waits until MainForm is shown and its Load has run.</summary>
    Public Shared Sub Start()
        Dim ready As New ManualResetEvent(False)
        ui = New Thread(Sub()
                            forms = MyForms()
                            Login = forms.GetType().GetProperty("LoginForm").GetValue(forms)
                            Main = GetValue(Login, "mainForm")
                            AddHandler Main.Shown, Sub() ready.Set()
                            Application.Run(Login)
                            ' The process lives on for the next start: the ended program's port and
                            ' windows go here, on their own thread, as the end of its process would end them.
                            CallByName(GetValue(Main, "comm"), "Close", CallType.Method)
                            Dim defaults = forms.GetType().GetFields(Flags).Select(Function(f) TryCast(f.GetValue(forms), Form))
                            For Each f In Application.OpenForms.Cast(Of Form)().Concat(defaults).Where(Function(x) x IsNot Nothing).ToArray()
                                f.Dispose()
                            Next
                        End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        Assert.True(ready.WaitOne(30000), "MainForm was not shown")
    End Sub

    ''' <summary>
    ''' Quits through File > Quit as a user does, answering "Are you sure to quit?"; true once the
    ''' program has ended (LoginForm closed).
    ''' </summary>
    Public Shared Function Quit() As Boolean
        Click("ToolStripMenuItem_exit")
        Answer()
        Return Ended(30000)
    End Function

    ''' <summary>True once the program's message loop has ended (LoginForm closed).</summary>
    Public Shared Function Ended(timeoutMs As Integer) As Boolean
        Return ui.Join(timeoutMs)
    End Function

    Private Shared Function MyForms() As Object
        Dim project = GetType(SolroLor.MainForm).Assembly.GetType("SolroLor.My.MyProject")
        Return project.GetProperty("Forms", Flags).GetValue(Nothing)
    End Function

    ''' <summary>The program's default instance of a form (My.Forms), on the UI thread.</summary>
    Public Shared Function DefaultForm(name As String) As Form
        Return Run(Function() MyForms().GetType().GetProperty(name).GetValue(MyForms()))
    End Function

    Public Shared Function GetValue(target As Object, name As String) As Object
        Dim t = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Dim o = If(TypeOf target Is Type, Nothing, target)
        Do While t IsNot Nothing
            Dim p = t.GetProperty(name, Flags Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(o)
            Dim f = t.GetField(name, Flags Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(o)
            t = t.BaseType
        Loop
        Throw New MissingMemberException(name)
    End Function

    Public Shared Sub SetValue(target As Object, name As String, value As Object)
        Dim t = target.GetType()
        Do While t IsNot Nothing
            Dim f = t.GetField(name, Flags Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then f.SetValue(target, value) : Return
            t = t.BaseType
        Loop
        Throw New MissingMemberException(name)
    End Sub

    ''' <summary>A member of MainForm (control or field), read on the UI thread.</summary>
    Public Shared Function M(name As String) As Object
        Return Run(Function() GetValue(Main, name))
    End Function

    ''' <summary>Calls a private method of MainForm on the UI thread.</summary>
    Public Shared Function CallMain(name As String, ParamArray args() As Object) As Object
        Return Run(Function() GetType(SolroLor.MainForm).GetMethod(name, Flags).Invoke(Main, args))
    End Function

    Public Shared Function Run(Of T)(f As Func(Of T)) As T
        Return CType(Main.Invoke(f), T)
    End Function

    Public Shared Sub Run(a As Action)
        Main.Invoke(a)
    End Sub

    ''' <summary>Starts an action on the UI thread without waiting, for one that opens a modal dialog.</summary>
    Public Shared Sub Post(a As Action)
        Main.BeginInvoke(a)
    End Sub

    ''' <summary>True once the program's UI thread has run a posted call within the time; false when it hangs.</summary>
    Public Shared Function Responds(timeoutMs As Integer) As Boolean
        Return Main.BeginInvoke(New Action(Sub()
                                           End Sub)).AsyncWaitHandle.WaitOne(timeoutMs)
    End Function

    ''' <summary>Clicks a control or menu item of MainForm without waiting for it.</summary>
    Public Shared Sub Click(name As String)
        Post(Sub() CallByName(GetValue(Main, name), "PerformClick", CallType.Method))
    End Sub

    Public Shared Sub WaitUntil(cond As Func(Of Boolean), what As String, Optional timeoutMs As Integer = 15000)
        Dim sw = Stopwatch.StartNew()
        Do Until Run(cond)
            If sw.ElapsedMilliseconds > timeoutMs Then Assert.True(False, "timed out waiting for " & what)
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Waits for an open form whose type name is given (a dialog, or Mono's MessageBoxForm).</summary>
    Public Shared Function WaitForm(typeName As String, Optional timeoutMs As Integer = 15000) As Form
        Dim found As Form = Nothing
        Try
            WaitUntil(Function()
                          found = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = typeName)
                          Return found IsNot Nothing
                      End Function, typeName, timeoutMs)
        Catch ex As Exception
            Throw New Exception(ex.Message & " OPEN: " & String.Join(" | ", Run(Function() Application.OpenForms.Cast(Of Form)().Select(Function(f) f.GetType().Name & ":" & f.Visible & ":" & f.Text & ":" & If(f.GetType().Name = "MessageBoxForm", CStr(GetValue(f, "msgbox_text")), "")).ToArray())))
        End Try
        Return found
    End Function

    ''' <summary>Waits for a message box, returns its text and closes it with the given answer.</summary>
    Public Shared Function Answer(Optional result As DialogResult = DialogResult.OK) As String
        Dim box = WaitForm("MessageBoxForm")
        Dim text = Run(Function()
                           box.DialogResult = result
                           Return CStr(GetValue(box, "msgbox_text"))
                       End Function)
        ' Under Mono the box is still shown until its ShowDialog returns: the next step waits for that.
        WaitUntil(Function() Not box.Visible AndAlso Not box.Modal, "the message box to close")
        Return text
    End Function

    ''' <summary>Closes a dialog with OK through its OK button (its own checks run).</summary>
    Public Shared Sub PressOk(dialog As Form)
        Run(Sub() CallByName(GetValue(dialog, "OK_Button"), "PerformClick", CallType.Method))
    End Sub

    Public Shared Sub SetText(target As Object, name As String, value As String)
        Run(Sub() CType(GetValue(target, name), Control).Text = value)
    End Sub

    ''' <summary>
    ''' Runs steps in a day-first culture that writes dates with dots (de-CH: 15.12.2026, and
    ''' 2026.12.15 for yyyy/MM/dd), as on such a machine: the test thread's culture goes with each
    ''' click and call it hands to the program's UI thread.
    ''' </summary>
    Public Shared Sub InDayFirstCulture(steps As Action)
        Dim culture = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-CH")
        Try
            steps()
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    Public Shared Function IniValue(key As String) As String
        If Not File.Exists(IniPath) Then Return Nothing
        For Each line In File.ReadAllLines(IniPath)
            If line.StartsWith(key & "=") Then Return line.Substring(key.Length + 1)
        Next
        Return Nothing
    End Function
End Class
