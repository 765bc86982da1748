<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program through its own start on a thread of its own, as its users do, then runs the
''' test's steps on the main window once it shows and closes it. Each message box and file dialog
''' gets the next answer (a DialogResult, or for a file dialog the path to choose); a message box
''' with no answer left gets OK. What each message box said is recorded, with the progress shown
''' at that moment.
''' </summary>
Public Class Driver
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Progress As New List(Of String)
    Public Failure As Exception
    Private ReadOnly answers As Queue(Of Object)
    Private ReadOnly steps As Action(Of Form1)
    Private started As Boolean

    Private Sub New(ByVal steps As Action(Of Form1), ByVal answers() As Object)
        Me.steps = steps
        Me.answers = New Queue(Of Object)(answers)
    End Sub

    Public Shared Function Run(ByVal steps As Action(Of Form1), ParamArray answers() As Object) As Driver
        Dim driver As New Driver(steps, answers)
        Dim thread As New Threading.Thread(AddressOf driver.Start)
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        Assert.True(thread.Join(120000), "The program did not end.")
        Return driver
    End Function

    Private Sub Start()
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, AddressOf Answer
        timer.Start()
        Try
            GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
        Catch ex As Reflection.TargetInvocationException
            Failure = ex.InnerException
        End Try
        timer.Dispose()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each form As Form In OwnForms()
            If Not form.Visible Then Continue For
            If TypeName(form) = "MessageBoxForm" Then
                Messages.Add(form.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form))
                Progress.Add(ShownProgress())
                Dim answer As String = If(answers.Count > 0, answers.Dequeue(), DialogResult.OK).ToString()
                form.Controls.OfType(Of Button)().First(Function(button) button.Text = answer).PerformClick()
            ElseIf TypeName(form) = "DialogForm" Then
                ' A path is typed in or chosen, then the dialog's OK or Open is clicked; any other
                ' answer clicks its Cancel.
                Dim answer As Object = answers.Dequeue()
                Dim dialog As Object = form.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)
                If TypeOf answer Is String AndAlso TypeOf dialog Is FolderBrowserDialog Then dialog.SelectedPath = answer
                If TypeOf answer Is String AndAlso TypeOf dialog Is FileDialog Then GetType(FileDialog).GetField("fileNameComboBox", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog).Text = answer
                CType(If(TypeOf answer Is String, form.AcceptButton, form.CancelButton), Button).PerformClick()
            ElseIf TypeOf form Is Form1 AndAlso form.Enabled AndAlso Not started Then
                started = True
                form.BeginInvoke(New Action(Sub() RunSteps(form)))
            End If
        Next
    End Sub

    Private Sub RunSteps(ByVal form As Form1)
        Try
            steps(form)
        Catch ex As Exception
            Failure = ex
        End Try
        If Not form.IsDisposed Then form.Close()
    End Sub

    ' The open forms of this run's thread; those of earlier runs may still be listed.
    Public Shared Function OwnForms() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form)().Where(Function(form) form.IsHandleCreated AndAlso Not form.InvokeRequired).ToList()
    End Function

    ' The progress window in auto-start mode, else the main window's progress box.
    Private Function ShownProgress() As String
        For Each form As Form In OwnForms()
            If TypeOf form Is Dialog1 AndAlso form.Visible Then
                Return "Dialog1: " & CType(form, Dialog1).progressLabel.Text.Trim() & " " & CType(form, Dialog1).ProgressBar.Value
            End If
        Next
        For Each form As Form In OwnForms()
            If TypeOf form Is Form1 Then Return "Form1: " & CType(form, Form1).progressLabel.Text.Trim() & " " & CType(form, Form1).ProgressBar.Value
        Next
        Return ""
    End Function

End Class

''' <summary>
''' The tests start this assembly as a program ("Tests.exe &lt;switches&gt;") to give the program's
''' own start a command line of their choosing, as Command() reads the process's own. The variable
''' ANSWERS holds the answers ("Yes,No", or a path for a file dialog). It prints each message with
''' its progress, and the presets of the main window once it shows.
''' </summary>
Public Module Host

    Sub Main()
        Dim answers As New List(Of Object)
        For Each answer As String In Environ("ANSWERS").Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim result As DialogResult
            If [Enum].TryParse(answer, result) Then answers.Add(result) Else answers.Add(answer)
        Next
        Dim driver As Driver = Driver.Run(Sub(form) Console.WriteLine("presets: " & String.Join("|",
                                              If(form.RadioButton1.Checked, "Terayon", If(form.RadioButton2.Checked, "ToG", "None")),
                                              form.thumbnailQuality.Text, form.TrackBar1.Value, form.previewQuality.Text, form.TrackBar2.Value,
                                              form.JPGCheckBox.Checked, form.BMPCheckBox.Checked, form.PNGCheckBox.Checked, form.TextBox1.Text, form.jpgFix.Visible)),
                                          answers.ToArray())
        For counter As Integer = 0 To driver.Messages.Count - 1
            Console.WriteLine("message: " & driver.Messages(counter).Replace(Environment.NewLine, " "))
            Console.WriteLine("progress: " & driver.Progress(counter))
        Next
        If driver.Failure IsNot Nothing Then Console.WriteLine("failure: " & driver.Failure.ToString())
    End Sub

End Module

''' <summary>
''' Folders and images for a test, and the program run with a command line of the test's own.
''' </summary>
Public Module Workspace

    ' A new, empty working folder for the program, made the current folder (the program looks for
    ' i_view32.exe there); with irfanView, i_view32.exe is copied in from beside the program.
    Public Function NewWorkFolder(ByVal irfanView As Boolean) As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "tpg" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        If irfanView Then IO.File.Copy(IrfanViewStandIn(), IO.Path.Combine(folder, "i_view32.exe"))
        Environment.CurrentDirectory = folder
        Return folder
    End Function

    Public Function IrfanViewStandIn() As String
        Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "i_view32.exe")
    End Function

    ' A folder "pics" in the working folder with an image for each name; the format follows the
    ' extension.
    Public Function NewPictureFolder(ByVal width As Integer, ByVal height As Integer, ParamArray names() As String) As String
        Dim folder As String = IO.Path.Combine(Environment.CurrentDirectory, "pics")
        IO.Directory.CreateDirectory(folder)
        Dim formats As New Dictionary(Of String, Imaging.ImageFormat) From {{".jpg", Imaging.ImageFormat.Jpeg}, {".bmp", Imaging.ImageFormat.Bmp}, {".png", Imaging.ImageFormat.Png}}
        For Each name As String In names
            Using image As New Bitmap(width, height)
                image.Save(IO.Path.Combine(folder, name), formats(LCase(IO.Path.GetExtension(name))))
            End Using
        Next
        Return folder
    End Function

    Public Function ImageSize(ByVal path As String) As Size
        Using image As New Bitmap(path)
            Return image.Size
        End Using
    End Function

    ' Starts this assembly as a program (see Host) with the switches on its command line, in the
    ' current folder, and returns what it printed. Mono splits the arguments as a shell does, so
    ' their backslashes are doubled. HOME is the working folder, so that the file dialog does not
    ' start in a folder that an earlier run left in Mono's settings (~/.mono) and that may be gone.
    Public Function RunWithSwitches(ByVal switches As String, ByVal answers As String) As String
        Dim start As New ProcessStartInfo(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Tests.exe"), switches.Replace("\", "\\"))
        start.UseShellExecute = False
        start.RedirectStandardOutput = True
        start.WorkingDirectory = Environment.CurrentDirectory
        start.EnvironmentVariables("ANSWERS") = answers
        start.EnvironmentVariables("HOME") = Environment.CurrentDirectory
        Using host As Process = Process.Start(start)
            Dim output As String = host.StandardOutput.ReadToEnd()
            Assert.True(host.WaitForExit(120000), "The program did not end.")
            Return output
        End Using
    End Function

End Module
