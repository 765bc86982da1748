''' <summary>
''' Drives the external image converter i_view32.exe to turn the .jpg, .bmp and .png images of one
''' folder into square-cropped thumbnails and resized previews inside a hidden
''' previews_and_thumbnails subfolder. Settings come from the form's controls or from
''' slash-separated command-line switches read at load, which can also start a run and close the
''' form afterwards. convertFiles checks the template, folder and extension flags, can move old
''' output into a backup subfolder, runs the converter once per step and waits for each process,
''' restores the backups, then reports counts and disk use. The fields are shared by the load
''' handler, the control handlers and convertFiles. totalConversions must be summed before the first
''' progress update, because each step's bar increment is chosen from it.
''' </summary>
Public Class Form1
    'Counter Integers
    Public autoStartConversion As Integer = 0
    ''' <summary>
    ''' Each extension flag is 1 when that type is to be converted and 0 otherwise. The check-box
    ''' handlers and the command-line switches both write these flags, and convertFiles reads them
    ''' to decide which of its three passes run.
    ''' </summary>
    Public convertJPG As Integer = 0
    Public convertBMP As Integer = 0
    Public convertPNG As Integer = 0
    ''' <summary>
    ''' Number of the step now running, shown as the left side of the "x/y" progress text. It is
    ''' raised before each converter call and set back to 0 when a run reaches its summary.
    ''' </summary>
    Public currentConversion As Integer = 0
    ''' <summary>
    ''' Tick count for Timer1, which switches itself off when this reaches 20 and puts the count
    ''' back to 1.
    ''' </summary>
    Public timer1Ticks As Integer = 1
    ''' <summary>
    ''' Number of steps the coming run will take: 2 per selected extension (thumbnails and
    ''' previews), 1 more for the jpg fix, and 2 for creating and restoring backups. The progress
    ''' tables use it to choose the bar increment for each step.
    ''' </summary>
    Public totalConversions As Integer = 0

    'String Variables
    Dim previewSettings As String = "Empty"
    ''' <summary>
    ''' Stays "None" until a template radio button or a t= switch sets "Terayon" or "ToG", and
    ''' convertFiles refuses to run while it is "None".
    ''' </summary>
    Dim selectedTemplate As String = "None"
    Dim thumbSettings As String = "Empty"
    Dim extension As String
    ''' <summary>
    ''' Full path picked for the converter when i_view32.exe is not in the working folder. It is
    ''' only used while irfanViewPresent is False.
    ''' </summary>
    Dim irfanViewAlternatePath As String
    ''' <summary>
    ''' Wording for the summary. The backup text is assigned after the overwrite text, so it wins
    ''' when both apply.
    ''' </summary>
    Dim overwrittenOrBackedUp As String
    Dim ProgressLabelText As String

    ' Declare Boolean variables
    Dim backupsCreated As Boolean = False
    ''' <summary>
    ''' Result of the extension check for the current loop pass in convertFiles, deciding whether
    ''' that pass runs the converter.
    ''' </summary>
    Dim convert As Boolean
    ''' <summary>
    ''' Set only by the silent switches. The only prompt that reads it is the backup-or-overwrite
    ''' question, so the final summary box still appears.
    ''' </summary>
    Dim doNotShowMessageBox As Boolean = False
    Dim enableJPGFix As Boolean = False
    ''' <summary>
    ''' irfanViewPresent means i_view32.exe was found by relative path at load, and this flag means
    ''' the user picked a copy elsewhere. When both are set, a run uses the first.
    ''' </summary>
    Dim irfanViewAlternatePresent As Boolean = False
    Dim irfanViewPresent As Boolean = False
    ''' <summary>
    ''' True when the output subfolder already existed at the start of a run. It selects the
    ''' detailed summary that compares old and new counts.
    ''' </summary>
    Dim thumbsExists As Boolean = False

    ' User defined forms and dialogs
    Dim aboutBox As New AboutBox1

    ' Decimal values
    Dim totalExistingFileSize As Decimal = 0

    ' Read-only Collection (string) variables
    Dim countExistingThumbnails As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
    ''' <summary>
    ''' Both collections are filled before any backup or conversion, then compared with the counts
    ''' taken afterwards to build the summary.
    ''' </summary>
    Dim countExistingPreviews As System.Collections.ObjectModel.ReadOnlyCollection(Of String)

    ''' <summary>
    ''' Reads the command line at startup, applies each switch to the form's fields and controls,
    ''' then starts a run if a launch switch was seen. The whole line is lower-cased and split on
    ''' "/", so a switch looks like "/tq=80", and every value arrives in lower case, folder paths
    ''' included.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Command() gives everything after the program name as one string.
        Dim CommandLine As String = Command()
        If My.Computer.FileSystem.FileExists("Thumbnail and Preview Generator GUI Settings.ini") Then

        End If

        'Checks if i_view32.exe is present.
        If Not My.Computer.FileSystem.FileExists("i_view32.exe") Then
            ' When the converter is not next to the program, errorMessage asks for another copy
            ' and closes the form if none is chosen.
            errorMessage("irfanViewNotFound")
        Else
            irfanViewPresent = True
        End If

        Dim args As Array
        ' Split leaves the text before the first "/" in element 0, which the loop skips. For
        ' example "/all /tq=80" gives "", "all " and "tq=80".
        args = Split(LCase(CommandLine), "/")
        For counter As Integer = 1 To args.Length - 1
            ' RTrim strips the space that separated this switch from the next one, so exact
            ' comparisons such as "jpg" still match.
            args(counter) = LCase(RTrim(args(counter)))
            ' The jpg fix can only be switched on from the command line, and doing so also reveals
            ' the jpgFix control.
            If args(counter) = "jpgfix" Then
                jpgFix.Visible = True
                enableJPGFix = True
            End If

            'Automatically sets the template
            If args(counter) = "template=terayon" Or args(counter) = "t=ter" Or args(counter) = "t=terayon" Then
                ' Checking the radio button also runs its CheckedChanged handler when the state
                ' changes, which repeats these assignments.
                selectedTemplate = "Terayon"
                terayonBackground.Show()
                togBackground.Hide()
                RadioButton1.Checked = True
            End If
            If args(counter) = "template=tog" Or args(counter) = "t=tog" Then
                selectedTemplate = "ToG"
                terayonBackground.Hide()
                togBackground.Show()
                RadioButton2.Checked = True
            End If

            'Automatically sets the thumbnail quality.
            If args(counter).ToString.StartsWith("thumbnailquality=") Then
                ' Replace puts a space where the prefix was and LTrim removes it, so
                ' "thumbnailquality=85" becomes "85". Values above 100 are clamped. The track bar
                ' holds the value divided by 5, so 85 puts it at position 17.
                args(counter) = LTrim(Replace(args(counter).ToString, "thumbnailquality=", " "))
                If args(counter) > 100 Then args(counter) = 100
                thumbnailQuality.Text = args(counter)
                TrackBar1.Value = CInt(args(counter)) / 5
            End If
            'Short version
            If args(counter).ToString.StartsWith("tq=") Then
                ' Works like the long form. For example "tq=150" is clamped to 100, shown as 100,
                ' and puts the bar at 20.
                args(counter) = LTrim(Replace(args(counter).ToString, "tq=", " "))
                If args(counter) > 100 Then args(counter) = 100
                thumbnailQuality.Text = args(counter)
                TrackBar1.Value = CInt(args(counter)) / 5
            End If

            'Automatically sets the preview quality.
            If args(counter).ToString.StartsWith("previewquality=") Then
                ' Preview quality goes through the same steps as thumbnail quality, but drives
                ' previewQuality and TrackBar2.
                args(counter) = LTrim(Replace(args(counter).ToString, "previewquality=", " "))
                If args(counter) > 100 Then args(counter) = 100
                previewQuality.Text = args(counter)
                TrackBar2.Value = CInt(args(counter)) / 5
            End If
            'Short version
            If args(counter).ToString.StartsWith("pq=") Then
                args(counter) = LTrim(Replace(args(counter).ToString, "pq=", " "))
                If args(counter) > 100 Then args(counter) = 100
                previewQuality.Text = args(counter)
                TrackBar2.Value = CInt(args(counter)) / 5
            End If

            'Automatically checks the JPG extension checkbox.
            If args(counter) = "convertjpg" Or args(counter) = "jpg" Then
                ' Both the flag and the check box are set. The check box's handler would set the
                ' same flag anyway when its state changes.
                convertJPG = 1
                JPGCheckBox.CheckState = CheckState.Checked
            End If

            'Automatically checks the BMP extension checkbox.
            If args(counter) = "convertbmp" Or args(counter) = "bmp" Then
                convertBMP = 1
                BMPCheckBox.CheckState = CheckState.Checked
            End If

            'Automatically checks the PNG extension checkbox.
            If args(counter) = "convertpng" Or args(counter) = "png" Then
                convertPNG = 1
                PNGCheckBox.CheckState = CheckState.Checked
            End If

            'Selects all the extension checkboxes.
            If args(counter) = "convertall" Or args(counter) = "all" Then
                ' Switches every extension on. Other extension switches can only add to this,
                ' since none of them clears a flag.
                convertJPG = 1
                convertBMP = 1
                convertPNG = 1
                JPGCheckBox.CheckState = CheckState.Checked
                BMPCheckBox.CheckState = CheckState.Checked
                PNGCheckBox.CheckState = CheckState.Checked
            End If

            'Automatically selects the folder to convert
            If args(counter).ToString.StartsWith("folder=") Then
                ' "?" opens the folder browser instead of taking a path. Any other value, already
                ' lower-cased, becomes the source folder.
                args(counter) = LTrim(Replace(args(counter).ToString, "folder=", " "))
                If args(counter) = "?" Then
                    selectFolder()
                Else
                    TextBox1.Text = args(counter)
                End If
            End If

            'Short version
            If args(counter).ToString.StartsWith("f=") Then
                args(counter) = LTrim(Replace(args(counter).ToString, "f=", " "))
                If args(counter) = "?" Then
                    selectFolder()
                Else
                    TextBox1.Text = args(counter)
                End If
            End If
            ' path= and p= are further names for the same folder setting. When several folder
            ' switches are given, the last one processed wins.
            If args(counter).ToString.StartsWith("path=") Then
                args(counter) = LTrim(Replace(args(counter).ToString, "path=", " "))
                If args(counter) = "?" Then
                    selectFolder()
                Else
                    TextBox1.Text = args(counter)
                End If
            End If
            'Short version
            If args(counter).ToString.StartsWith("p=") Then
                args(counter) = LTrim(Replace(args(counter).ToString, "p=", " "))
                If args(counter) = "?" Then
                    selectFolder()
                Else
                    TextBox1.Text = args(counter)
                End If
            End If

            'When using the "Launch" or "Start" arguments it allows you to run the program directly from the explorer context menu,
            'where as it automatically converts the selected files.
            If args(counter) = "launch" Or args(counter) = "start" Then
                ' Auto-start makes the run show Dialog1 for progress and close the form when it
                ' ends. If this switch comes before an "f=?"-style switch, the folder chosen there
                ' starts the run at once, because selectFolder checks this flag.
                autoStartConversion = 1
            End If

            'When using the "silent" argument the program doesn't open any message boxes (if you combine it with the "start" / "launch" argument)
            'you can use it with the "overwrite" argument too.
            If args(counter).ToString.StartsWith("silent=") Then
                args(counter) = LTrim(Replace(args(counter).ToString, "silent=", " "))
                ' silent=overwrite only suppresses the prompt, so an existing output folder is
                ' overwritten. silent=backup also requests backups.
                If args(counter) = "overwrite" Or args(counter) = "o" Then doNotShowMessageBox = True
                If args(counter) = "backup" Or args(counter) = "b" Then
                    doNotShowMessageBox = True
                    backupsCreated = True
                End If
            End If
            'Short version
            If args(counter).ToString.StartsWith("s=") Then
                args(counter) = LTrim(Replace(args(counter).ToString, "s=", " "))
                If args(counter) = "overwrite" Or args(counter) = "o" Then doNotShowMessageBox = True
                If args(counter) = "backup" Or args(counter) = "b" Then
                    doNotShowMessageBox = True
                    backupsCreated = True
                End If
            End If

            'This argument is only used by the updater to restart the converter after updating the files.
            If args(counter).ToString.StartsWith("updated=") Then
                args(counter) = LTrim(Replace(args(counter).ToString, "updated=", " "))
                ' The text after the prefix is taken as a process ID. That process is ended first,
                ' then update.bat is removed from the working folder.
                Dim updater As Process = Process.GetProcessById(args(counter))
                updater.Kill()
                My.Computer.FileSystem.DeleteFile("update.bat")
            End If
        Next

        ' A folder picked from the browser has already converted and closed the form.
        If autoStartConversion = 1 And Not IsDisposed Then
            ' Running here, after the loop, means every switch has set its field, whatever its
            ' position on the command line.
            convertFiles()
        End If
    End Sub

    'Errors that pop up before the conversion starts.
    Public Sub errorMessage(ByVal errorType)
        ' Shows the message for one named error. errorType is compared as a string against each
        ' known name, and an unknown name shows nothing. Two cases do more than inform: the
        ' converter case may close the form, and the missing-folder case opens the folder browser.
        If errorType = "invalidFolder" Then
            MsgBox("The selected folder does not exist, please re-check the path.", MsgBoxStyle.Critical)
        End If
        If errorType = "irfanViewNotFound" Then
            ' Yes opens a file dialog preset to i_view32.exe, and the chosen path becomes
            ' irfanViewAlternatePath.
            Dim answer As MsgBoxResult = MsgBox("i_view32.exe not found!!" & Environment.NewLine & "Do you want to search for it?", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo)
            If answer = MsgBoxResult.Yes Then
                OpenFileDialog1.FileName = "i_view32.exe"
                If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    irfanViewAlternatePath = OpenFileDialog1.FileName
                    irfanViewAlternatePresent = True
                End If
            End If
            ' The form closes only when there is neither a working-folder copy nor a chosen copy,
            ' so a declined or cancelled search closes the form at load.
            If Not irfanViewPresent Then
                If Not irfanViewAlternatePresent Then
                    Me.Close()
                End If
            End If
        End If
        If errorType = "noFileExtensionsSelected" Then
            MsgBox("You havent selected a single file extension you want to get converted.", MsgBoxStyle.Exclamation)
        End If
        If errorType = "noFolderSelected" Then
            MsgBox("You have to select a folder first.", MsgBoxStyle.Exclamation)
            ' After the notice the folder browser opens. In auto-start mode, a folder chosen there
            ' starts a run immediately through selectFolder.
            selectFolder()
        End If
        If errorType = "noTemplateSelected" Then
            MsgBox("You have to select a Template before you can convert anything.", MsgBoxStyle.Exclamation)
        End If
        If errorType = "noThumbs" Then
            MsgBox("No thumbnails or previews found!", MsgBoxStyle.Information)
        End If
    End Sub

    'The Folderbrowse dialog
    Public Sub selectFolder()
        ' Lets the user pick the source folder into TextBox1. In auto-start mode a confirmed
        ' choice runs convertFiles at once, and that run ends by closing the form. A cancelled
        ' dialog changes nothing.
        FolderBrowserDialog1.Description = "Select the Directory that contains the images you want to get converted into Thumbnails and Previews."

        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If autoStartConversion = 1 Then
                TextBox1.Text = FolderBrowserDialog1.SelectedPath
                convertFiles()
            Else
                TextBox1.Text = FolderBrowserDialog1.SelectedPath
            End If
        End If
    End Sub

    'The function that converts the images.
    Sub convertFiles()
        ' Runs one full conversion over the folder in TextBox1. The checks come in a fixed order:
        ' template, folder text, folder existence, then at least one extension. Each failure shows
        ' a message and falls through to closeCheck, so in auto-start mode the form still closes.
        If selectedTemplate = "None" Then
            errorMessage("noTemplateSelected")
        ElseIf TextBox1.Text.Length = 0 Then
            errorMessage("noFolderSelected")
        ElseIf My.Computer.FileSystem.DirectoryExists(TextBox1.Text) Then
            ' A flag counts as selected only when it is exactly 1.
            Dim noExtensionSelected As Boolean = convertJPG = 0 And convertBMP = 0 And convertPNG = 0
            ' With all three flags at 0 the run stops here, before any folder is created or any
            ' file is touched.
            If noExtensionSelected Then
                errorMessage("noFileExtensionsSelected")
            Else
                If autoStartConversion = 1 Then
                    ' In auto-start mode progress goes to Dialog1, otherwise to this form's own
                    ' label and bar. Every later update checks Dialog1.Visible to pick the target.
                    Dialog1.Visible = True
                Else
                    Dialog1.Visible = False
                End If
                ' Refresh paints the dialog now, because the converter calls below block the UI
                ' thread and no paint message would be handled until the run ends.
                If Dialog1.Visible Then Dialog1.Refresh()
                If Dialog1.Visible Then
                    Dialog1.progressLabel.Text = "  Checking for existing files..."
                Else
                    progressLabel.Text = "  Checking for existing files..."
                End If
                'Checks if there is already a preview and thumbnail folder present.
                If My.Computer.FileSystem.DirectoryExists(TextBox1.Text & "\previews_and_thumbnails") Then
                    ' Yes means backups, No means overwrite, and Cancel jumps to closeCheck before
                    ' any file changes. With a silent switch the question is skipped, and
                    ' backupsCreated keeps the value the switch gave it.
                    thumbsExists = True
                    If Not doNotShowMessageBox Then
                        Dim backupSelection As MsgBoxResult = MsgBox("There might already be thumbnails and previews present in this folder, do you want to create backups from the original files?" & Environment.NewLine &
                                                 "(If you press No, the old files will be overwritten.)", MsgBoxStyle.Question Or MsgBoxStyle.Critical Or MsgBoxStyle.YesNoCancel)
                        If backupSelection = MsgBoxResult.Yes Then
                            backupsCreated = True
                        End If
                        If backupSelection = MsgBoxResult.Cancel Then
                            GoTo closeCheck
                        End If
                    End If
                Else
                    thumbsExists = False
                    ' A new output folder has nothing to back up or compare, so the simple summary
                    ' is shown at the end.
                    My.Computer.FileSystem.CreateDirectory(TextBox1.Text & "\previews_and_thumbnails")
                End If

                'Checks how many thumbnails and previews already exist (before any conversion)
                countExistingThumbnails = My.Computer.FileSystem.GetFiles(TextBox1.Text & "\previews_and_thumbnails", FileIO.SearchOption.SearchTopLevelOnly, "thumb-*")
                ' Only names beginning with thumb- and prev- are counted, but the size total below
                ' covers every top-level file in the folder.
                countExistingPreviews = My.Computer.FileSystem.GetFiles(TextBox1.Text & "\previews_and_thumbnails", FileIO.SearchOption.SearchTopLevelOnly, "prev-*")
                'Gets file sizes from all the thumbnails and previews already in that folder before any conversion
                Dim existingFilePath As String
                ' Reset for each run, because the field is later divided in place when the size
                ' units are scaled.
                totalExistingFileSize = 0
                For Each existingFilePath In My.Computer.FileSystem.GetFiles(TextBox1.Text & "\previews_and_thumbnails\")
                    totalExistingFileSize = totalExistingFileSize + My.Computer.FileSystem.GetFileInfo(existingFilePath).Length
                Next

                ' The total is built with +, so it relies on the previous run having reset it to
                ' 0. Example: jpg with the fix (3), plus png (2), plus backups (2) gives 7. The
                ' most possible is 9 and the least is 2.
                If convertJPG = 1 Then
                    If enableJPGFix Then
                        totalConversions = totalConversions + 3
                    Else
                        totalConversions = totalConversions + 2
                    End If
                End If
                If convertBMP = 1 Then
                    totalConversions = totalConversions + 2
                End If
                If convertPNG = 1 Then
                    totalConversions = totalConversions + 2
                End If

                ' Creating backups counts as step 1 and restoring them as the last step, which is
                ' why backups add 2.
                If backupsCreated Then
                    totalConversions = totalConversions + 2
                    currentConversion = currentConversion + 1
                    If Dialog1.Visible Then
                        ' Each step moves the bar by about 100 divided by the step count, so 7
                        ' steps give 14 per step. The later progress updates use the same kind of
                        ' table.
                        If totalConversions = 9 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 12
                        If totalConversions = 8 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 13
                        If totalConversions = 7 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 14
                        If totalConversions = 6 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 17
                        If totalConversions = 5 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 20
                        If totalConversions = 4 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 25

                        Dialog1.progressLabel.Text = "  Creating backups - " & currentConversion & "/" & totalConversions & "                "
                        Dialog1.progressLabel.Refresh()
                        Dialog1.Refresh()
                    Else
                        If totalConversions = 9 Then ProgressBar.Value = ProgressBar.Value + 12
                        If totalConversions = 8 Then ProgressBar.Value = ProgressBar.Value + 13
                        If totalConversions = 7 Then ProgressBar.Value = ProgressBar.Value + 14
                        If totalConversions = 6 Then ProgressBar.Value = ProgressBar.Value + 17
                        If totalConversions = 5 Then ProgressBar.Value = ProgressBar.Value + 20
                        If totalConversions = 4 Then ProgressBar.Value = ProgressBar.Value + 25

                        progressLabel.Text = "  Creating backups - " & currentConversion & "/" & totalConversions & "                "
                        progressLabel.Refresh()

                    End If
                    ' The backup folder sits inside the output folder. GetFiles below lists only
                    ' top-level files, so the backup folder's own contents are not picked up.
                    My.Computer.FileSystem.CreateDirectory(TextBox1.Text & "\previews_and_thumbnails\backup")
                    Dim getExistingThumbnailPath As String
                    For Each getExistingThumbnailPath In My.Computer.FileSystem.GetFiles(TextBox1.Text & "\previews_and_thumbnails\")
                        ' Strings.Right keeps the file name with its leading separator, e.g.
                        ' "\thumb-a.jpg.jpg", which is appended straight onto the backup folder
                        ' path. Overwrite is on, so an older backup with the same name is
                        ' replaced. Only top-level files move; the backup folder itself stays.
                        My.Computer.FileSystem.MoveFile(getExistingThumbnailPath, TextBox1.Text & "\previews_and_thumbnails\backup" & Strings.Right(getExistingThumbnailPath, getExistingThumbnailPath.Length - getExistingThumbnailPath.LastIndexOf(IO.Path.DirectorySeparatorChar)), True)
                    Next
                End If
                ' The template picks the converter options. Terayon gives 64x64 thumbnails and
                ' 480x320 previews, and ToG gives 50x50 thumbnails and 320x240 previews. For a
                ' thumbnail the short side is resized to the target first, then the image is
                ' cropped from the top-left corner.
                If selectedTemplate = "Terayon" Then
                    thumbSettings = "/resize_short=64 /crop=(0,0,64,64)"
                    previewSettings = "/resize=(480,320)"
                Else
                    If selectedTemplate = "ToG" Then
                        thumbSettings = "/resize_short=50 /crop=(0,0,50,50)"
                        previewSettings = "/resize=(320,240)"
                    End If
                End If
                Dim thumbCMD As String
                Dim previewCMD As String

                ' CreateDirectory has no effect when the folder already exists, which it does by
                ' now through either earlier branch.
                My.Computer.FileSystem.CreateDirectory(TextBox1.Text & "\previews_and_thumbnails")
                ' The passes run in the fixed order jpg, bmp, png. A pass whose flag is not 1
                ' leaves convert False and does nothing.
                For convertLoop = 1 To 3
                    If convertLoop = 1 Then
                        extension = "jpg"
                    End If
                    If convertLoop = 2 Then
                        extension = "bmp"
                    End If
                    If convertLoop = 3 Then
                        extension = "png"
                    End If
                    If convertLoop = Not 1 & convertLoop = Not 2 & convertLoop = Not 3 Then
                        extension = "nothing"
                    End If

                    If extension = "jpg" Then
                        If convertJPG = 1 Then
                            convert = True
                        Else
                            convert = False
                        End If
                    End If
                    If extension = "bmp" Then
                        If convertBMP = 1 Then
                            convert = True
                        Else
                            convert = False
                        End If
                    End If
                    If extension = "png" Then
                        If convertPNG = 1 Then
                            convert = True
                        Else
                            convert = False
                        End If
                    End If
                    If convert Then

                        ' Each command puts the source wildcard and the target in quotes, so
                        ' folders with spaces still work. The converter replaces $N with each
                        ' source's base name, so "a.png" becomes "thumb-a.png.jpg" and
                        ' "prev-a.png.jpg". Keeping the source extension in the name stops a.jpg
                        ' and a.png from writing the same output file.
                        thumbCMD = """" & TextBox1.Text & "\*." & extension & """ /silent " & thumbSettings & " /resample /jpgq=" & thumbnailQuality.Text & " /aspectratio /convert=""" & TextBox1.Text & "\previews_and_thumbnails\thumb-$N." & extension & ".jpg"""
                        previewCMD = """" & TextBox1.Text & "\*." & extension & """ /silent " & previewSettings & " /resample /jpgq=" & previewQuality.Text & " /aspectratio /convert=""" & TextBox1.Text & "\previews_and_thumbnails\prev-$N." & extension & ".jpg"""
                        ' The working-folder copy is preferred. The Else branch repeats the same
                        ' steps with the chosen alternate path.
                        If irfanViewPresent Then
                            ' The counter is raised before each converter call so the label shows
                            ' the step about to run, for example 1/2 and then 2/2.
                            currentConversion = currentConversion + 1

                            If extension = "jpg" Then
                                If enableJPGFix Then
                                    ' The jpg fix first renders every source jpg as a BMP at
                                    ' preview size inside the output folder. Both commands then
                                    ' read those BMPs instead of the originals. Each BMP keeps its
                                    ' source's base name, so "a.jpg" gives "a.bmp" and still
                                    ' yields "thumb-a.jpg.jpg".
                                    Dim jpgFixCMD As String = """" & TextBox1.Text & "\*." & extension & """ /silent " & previewSettings & " /aspectratio /resample /convert=""" & TextBox1.Text & "\previews_and_thumbnails\$N.bmp"""
                                    thumbCMD = """" & TextBox1.Text & "\previews_and_thumbnails\*.bmp"" /silent " & thumbSettings & " /resample /jpgq=" & thumbnailQuality.Text & " /aspectratio /convert=""" & TextBox1.Text & "\previews_and_thumbnails\thumb-$N." & extension & ".jpg"""
                                    previewCMD = """" & TextBox1.Text & "\previews_and_thumbnails\*.bmp"" /silent " & previewSettings & " /resample /jpgq=" & previewQuality.Text & " /aspectratio /convert=""" & TextBox1.Text & "\previews_and_thumbnails\prev-$N." & extension & ".jpg"""

                                    If Dialog1.Visible Then
                                        Dialog1.progressLabel.Text = "  Applying the jpg fix - " & currentConversion & "/" & totalConversions & "                "
                                        Dialog1.progressLabel.Refresh()
                                        ' Only odd totals appear here, because the fix adds 3 to a
                                        ' sum of 2s. For example, jpg with the fix plus backups
                                        ' makes 5.
                                        If totalConversions = 9 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 11
                                        If totalConversions = 7 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 14
                                        If totalConversions = 5 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 20
                                        If totalConversions = 3 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 33
                                        Dialog1.Refresh()

                                    Else
                                        progressLabel.Text = "  Applying the jpg fix - " & currentConversion & "/" & totalConversions & "                "
                                        progressLabel.Refresh()
                                        If totalConversions = 9 Then ProgressBar.Value = ProgressBar.Value + 11
                                        If totalConversions = 7 Then ProgressBar.Value = ProgressBar.Value + 14
                                        If totalConversions = 5 Then ProgressBar.Value = ProgressBar.Value + 20
                                        If totalConversions = 3 Then ProgressBar.Value = ProgressBar.Value + 33

                                    End If
                                    Dim applyJPGFix As Process = Process.Start("i_view32.exe", jpgFixCMD)
                                    ' WaitForExit keeps the steps strictly sequential, since the
                                    ' thumbnail and preview commands need the BMPs this call
                                    ' writes.
                                    applyJPGFix.WaitForExit()
                                    ' The fix counts as its own step, so the thumbnail step after
                                    ' it shows the next number.
                                    currentConversion = currentConversion + 1
                                End If
                            End If

                            If Dialog1.Visible Then
                                Dialog1.progressLabel.Text = "  Converting ." & extension & " files into Thumbnails - " & currentConversion & "/" & totalConversions & "           "
                                Dialog1.progressLabel.Refresh()
                                If totalConversions = 9 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 11
                                If totalConversions = 8 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 12
                                If totalConversions = 7 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 14
                                If totalConversions = 6 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 16
                                If totalConversions = 5 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 20
                                If totalConversions = 4 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 25
                                If totalConversions = 3 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 33
                                If totalConversions = 2 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 50

                                Dialog1.Refresh()

                            Else
                                progressLabel.Text = "  Converting ." & extension & " files into Thumbnails - " & currentConversion & "/" & totalConversions & "           "
                                progressLabel.Refresh()
                                If totalConversions = 9 Then ProgressBar.Value = ProgressBar.Value + 11
                                If totalConversions = 8 Then ProgressBar.Value = ProgressBar.Value + 12
                                If totalConversions = 7 Then ProgressBar.Value = ProgressBar.Value + 14
                                If totalConversions = 6 Then ProgressBar.Value = ProgressBar.Value + 16
                                If totalConversions = 5 Then ProgressBar.Value = ProgressBar.Value + 20
                                If totalConversions = 4 Then ProgressBar.Value = ProgressBar.Value + 25
                                If totalConversions = 3 Then ProgressBar.Value = ProgressBar.Value + 33
                                If totalConversions = 2 Then ProgressBar.Value = ProgressBar.Value + 50

                            End If
                            ' The thumbnail call must finish before the preview call starts. With
                            ' the fix, both must finish before the BMPs are deleted.
                            Dim convertThumbnail As Process = Process.Start("i_view32.exe", thumbCMD)
                            convertThumbnail.WaitForExit()

                            currentConversion = currentConversion + 1

                            If Dialog1.Visible Then
                                Dialog1.progressLabel.Text = "  Converting ." & extension & " files into Previews - " & currentConversion & "/" & totalConversions & "           "
                                Dialog1.progressLabel.Refresh()
                                If totalConversions = 9 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 11
                                If totalConversions = 8 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 13
                                If totalConversions = 7 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 14
                                If totalConversions = 6 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 17
                                If totalConversions = 5 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 20
                                If totalConversions = 4 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 25
                                If totalConversions = 3 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 33
                                If totalConversions = 2 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 50
                                Dialog1.Refresh()

                            Else
                                progressLabel.Text = "  Converting ." & extension & " files into Previews - " & currentConversion & "/" & totalConversions & "           "
                                progressLabel.Refresh()
                                If totalConversions = 9 Then ProgressBar.Value = ProgressBar.Value + 11
                                If totalConversions = 8 Then ProgressBar.Value = ProgressBar.Value + 13
                                If totalConversions = 7 Then ProgressBar.Value = ProgressBar.Value + 14
                                If totalConversions = 6 Then ProgressBar.Value = ProgressBar.Value + 17
                                If totalConversions = 5 Then ProgressBar.Value = ProgressBar.Value + 20
                                If totalConversions = 4 Then ProgressBar.Value = ProgressBar.Value + 25
                                If totalConversions = 3 Then ProgressBar.Value = ProgressBar.Value + 33
                                If totalConversions = 2 Then ProgressBar.Value = ProgressBar.Value + 50

                            End If
                            ' The preview step is the last converter call for this extension. The
                            ' counter is not raised after it, so the next pass raises it at its
                            ' own start.
                            Dim convertPreview As Process = Process.Start("i_view32.exe", previewCMD)
                            convertPreview.WaitForExit()

                            If extension = "jpg" Then
                                If enableJPGFix Then
                                    ' Deletes every top-level .bmp in the output folder. This runs
                                    ' before the bmp pass, so the jpg files that pass writes are
                                    ' not affected.
                                    For Each deleteBMP As String In My.Computer.FileSystem.GetFiles(TextBox1.Text & "\previews_and_thumbnails\", FileIO.SearchOption.SearchTopLevelOnly, "*.bmp")
                                        My.Computer.FileSystem.DeleteFile(deleteBMP)
                                    Next
                                End If
                            End If
                        Else
                            ' Same sequence as above, using the user-chosen converter path. If
                            ' neither converter is known, the pass does nothing.
                            If irfanViewAlternatePresent Then
                                currentConversion = currentConversion + 1

                                If extension = "jpg" Then
                                    If enableJPGFix Then
                                        Dim jpgFixCMD As String = """" & TextBox1.Text & "\*." & extension & """ /silent " & previewSettings & " /aspectratio /resample /convert=""" & TextBox1.Text & "\previews_and_thumbnails\$N.bmp"""
                                        thumbCMD = """" & TextBox1.Text & "\previews_and_thumbnails\*.bmp"" /silent " & thumbSettings & " /resample /jpgq=" & thumbnailQuality.Text & " /aspectratio /convert=""" & TextBox1.Text & "\previews_and_thumbnails\thumb-$N." & extension & ".jpg"""
                                        previewCMD = """" & TextBox1.Text & "\previews_and_thumbnails\*.bmp"" /silent " & previewSettings & " /resample /jpgq=" & previewQuality.Text & " /aspectratio /convert=""" & TextBox1.Text & "\previews_and_thumbnails\prev-$N." & extension & ".jpg"""

                                        If Dialog1.Visible Then
                                            Dialog1.progressLabel.Text = "  Applying the jpg fix - " & currentConversion & "/" & totalConversions & "                "
                                            Dialog1.progressLabel.Refresh()
                                            If totalConversions = 9 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 11
                                            If totalConversions = 7 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 14
                                            If totalConversions = 5 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 20
                                            If totalConversions = 3 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 33
                                            Dialog1.Refresh()
                                        Else
                                            progressLabel.Text = "  Applying the jpg fix - " & currentConversion & "/" & totalConversions & "                "
                                            progressLabel.Refresh()
                                            If totalConversions = 9 Then ProgressBar.Value = ProgressBar.Value + 11
                                            If totalConversions = 7 Then ProgressBar.Value = ProgressBar.Value + 14
                                            If totalConversions = 5 Then ProgressBar.Value = ProgressBar.Value + 20
                                            If totalConversions = 3 Then ProgressBar.Value = ProgressBar.Value + 33

                                        End If
                                        Dim applyJPGFix As Process = Process.Start(irfanViewAlternatePath, jpgFixCMD)
                                        applyJPGFix.WaitForExit()
                                        currentConversion = currentConversion + 1
                                    End If
                                End If
                                If Dialog1.Visible Then
                                    Dialog1.progressLabel.Text = "  Converting ." & extension & " files into Thumbnails - " & currentConversion & "/" & totalConversions & "           "
                                    Dialog1.progressLabel.Refresh()
                                    If totalConversions = 9 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 11
                                    If totalConversions = 8 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 12
                                    If totalConversions = 7 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 14
                                    If totalConversions = 6 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 16
                                    If totalConversions = 5 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 20
                                    If totalConversions = 4 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 25
                                    If totalConversions = 3 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 33
                                    If totalConversions = 2 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 50
                                    Dialog1.Refresh()
                                Else
                                    progressLabel.Text = "  Converting ." & extension & " files into Thumbnails - " & currentConversion & "/" & totalConversions & "           "
                                    progressLabel.Refresh()
                                    If totalConversions = 9 Then ProgressBar.Value = ProgressBar.Value + 11
                                    If totalConversions = 8 Then ProgressBar.Value = ProgressBar.Value + 12
                                    If totalConversions = 7 Then ProgressBar.Value = ProgressBar.Value + 14
                                    If totalConversions = 6 Then ProgressBar.Value = ProgressBar.Value + 16
                                    If totalConversions = 5 Then ProgressBar.Value = ProgressBar.Value + 20
                                    If totalConversions = 4 Then ProgressBar.Value = ProgressBar.Value + 25
                                    If totalConversions = 3 Then ProgressBar.Value = ProgressBar.Value + 33
                                    If totalConversions = 2 Then ProgressBar.Value = ProgressBar.Value + 50
                                End If
                                Dim convertThumbnail As Process = Process.Start(irfanViewAlternatePath, thumbCMD)
                                convertThumbnail.WaitForExit()

                                currentConversion = currentConversion + 1
                                If Dialog1.Visible Then
                                    Dialog1.progressLabel.Text = "  Converting ." & extension & " files into Previews - " & currentConversion & "/" & totalConversions & "           "
                                    Dialog1.progressLabel.Refresh()
                                    If totalConversions = 9 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 11
                                    If totalConversions = 8 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 13
                                    If totalConversions = 7 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 14
                                    If totalConversions = 6 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 17
                                    If totalConversions = 5 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 20
                                    If totalConversions = 4 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 25
                                    If totalConversions = 3 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 33
                                    If totalConversions = 2 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 50
                                    Dialog1.Refresh()
                                Else
                                    progressLabel.Text = "  Converting ." & extension & " files into Previews - " & currentConversion & "/" & totalConversions & "           "
                                    progressLabel.Refresh()
                                    If totalConversions = 9 Then ProgressBar.Value = ProgressBar.Value + 11
                                    If totalConversions = 8 Then ProgressBar.Value = ProgressBar.Value + 13
                                    If totalConversions = 7 Then ProgressBar.Value = ProgressBar.Value + 14
                                    If totalConversions = 6 Then ProgressBar.Value = ProgressBar.Value + 17
                                    If totalConversions = 5 Then ProgressBar.Value = ProgressBar.Value + 20
                                    If totalConversions = 4 Then ProgressBar.Value = ProgressBar.Value + 25
                                    If totalConversions = 3 Then ProgressBar.Value = ProgressBar.Value + 33
                                    If totalConversions = 2 Then ProgressBar.Value = ProgressBar.Value + 50
                                End If


                                Dim convertPreview As Process = Process.Start(irfanViewAlternatePath, previewCMD)
                                convertPreview.WaitForExit()

                                If extension = "jpg" Then
                                    If enableJPGFix Then
                                        For Each deleteBMP As String In My.Computer.FileSystem.GetFiles(TextBox1.Text & "\previews_and_thumbnails\", FileIO.SearchOption.SearchTopLevelOnly, "*.bmp")
                                            My.Computer.FileSystem.DeleteFile(deleteBMP)
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                'Delete thumbs.db created by the command line by Irfanview itself.
                If My.Computer.FileSystem.FileExists(TextBox1.Text & "\previews_and_thumbnails\thumbs.db") Then
                    ' Removed before counting, so it is left out of the size total.
                    My.Computer.FileSystem.DeleteFile(TextBox1.Text & "\previews_and_thumbnails\thumbs.db")
                End If

                'Counts thumbnails and previews and gets their file sizes
                Dim countThumbnails As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(TextBox1.Text & "\previews_and_thumbnails", FileIO.SearchOption.SearchTopLevelOnly, "thumb-*")
                ' These counts are taken before any backups are moved back, so the summary's new
                ' totals do not include restored files.
                Dim countPreviews As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(TextBox1.Text & "\previews_and_thumbnails", FileIO.SearchOption.SearchTopLevelOnly, "prev-*")
                Dim totalFileSize As Decimal
                Dim filePath As String
                totalFileSize = 0
                For Each filePath In My.Computer.FileSystem.GetFiles(TextBox1.Text & "\previews_and_thumbnails\")
                    totalFileSize = totalFileSize + My.Computer.FileSystem.GetFileInfo(filePath).Length
                Next
                ' Scales the total by 1024 up to three times, for as long as it stays above 1024.
                ' The old size is divided by the same factor so both share one unit. Example:
                ' 3,500,000 bytes becomes about 3417.97 KB, then about 3.3379 MB, and stops there.
                Dim sizeUnit As String = "Bytes (B)."
                If totalFileSize > 1024 Then
                    totalFileSize = totalFileSize / 1024
                    totalExistingFileSize = totalExistingFileSize / 1024
                    sizeUnit = " Kilo Bytes (KB)."
                End If
                If totalFileSize > 1024 Then
                    totalFileSize = totalFileSize / 1024
                    totalExistingFileSize = totalExistingFileSize / 1024
                    sizeUnit = " Mega Bytes (MB)."
                End If
                If totalFileSize > 1024 Then
                    totalFileSize = totalFileSize / 1024
                    totalExistingFileSize = totalExistingFileSize / 1024
                    sizeUnit = " Giga Bytes (GB)."
                End If


                ' Truncates to two decimals rather than rounding, so 3.3379 becomes 3.33.
                totalFileSize = Decimal.Truncate(totalFileSize * 100) / 100
                totalExistingFileSize = Decimal.Truncate(totalExistingFileSize * 100) / 100

                If thumbsExists Then overwrittenOrBackedUp = "have been overwritten."
                ' Restoring is the final step. Each file in backup is moved back into the output
                ' folder with overwrite on, so where a name exists in both places, the backed-up
                ' file replaces the one this run made.
                If backupsCreated Then
                    overwrittenOrBackedUp = "have been restored by backups."

                    currentConversion = currentConversion + 1
                    If Dialog1.Visible Then
                        Dialog1.progressLabel.Text = "  Restoring the backups - " & currentConversion & "/" & totalConversions & "                     "
                        Dialog1.progressLabel.Refresh()
                        If totalConversions = 9 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 11
                        If totalConversions = 8 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 12
                        If totalConversions = 7 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 14
                        If totalConversions = 6 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 16
                        If totalConversions = 5 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 20
                        If totalConversions = 4 Then Dialog1.ProgressBar.Value = Dialog1.ProgressBar.Value + 25
                        Dialog1.Refresh()
                    Else
                        progressLabel.Text = "  Restoring the backups - " & currentConversion & "/" & totalConversions & "                     "
                        progressLabel.Refresh()
                        If totalConversions = 9 Then ProgressBar.Value = ProgressBar.Value + 11
                        If totalConversions = 8 Then ProgressBar.Value = ProgressBar.Value + 12
                        If totalConversions = 7 Then ProgressBar.Value = ProgressBar.Value + 14
                        If totalConversions = 6 Then ProgressBar.Value = ProgressBar.Value + 16
                        If totalConversions = 5 Then ProgressBar.Value = ProgressBar.Value + 20
                        If totalConversions = 4 Then ProgressBar.Value = ProgressBar.Value + 25

                    End If

                    Dim getBackupThumbnailPath As String
                    ' Strings.Right keeps the leading separator of each file name, so appending it
                    ' to the output folder path gives the destination directly.
                    For Each getBackupThumbnailPath In My.Computer.FileSystem.GetFiles(TextBox1.Text & "\previews_and_thumbnails\backup")
                        My.Computer.FileSystem.MoveFile(getBackupThumbnailPath, TextBox1.Text & "\previews_and_thumbnails" & Strings.Right(getBackupThumbnailPath, getBackupThumbnailPath.Length - getBackupThumbnailPath.LastIndexOf(IO.Path.DirectorySeparatorChar)), True)
                    Next
                    ' Cleared so the next run asks again. The emptied backup folder is then
                    ' removed.
                    backupsCreated = False
                    My.Computer.FileSystem.DeleteDirectory(TextBox1.Text & "\previews_and_thumbnails\backup", FileIO.DeleteDirectoryOption.DeleteAllContents)

                End If
                ' Marks the output folder as hidden once all steps are done.
                SetAttr(TextBox1.Text & "\previews_and_thumbnails", vbHidden)
                If Dialog1.Visible Then
                    Dialog1.progressLabel.Text = "  Done!"
                Else
                    progressLabel.Text = "  Done!"
                End If
                If thumbsExists Then
                    Dim totalFileSizeGrowth As Decimal
                    ' Growth is the absolute size difference, so 1.20 before and 3.33 after gives
                    ' 2.13. The next line forces it to 0 when the thumbnail count did not change.
                    If totalFileSize > totalExistingFileSize Then
                        totalFileSizeGrowth = totalFileSize - totalExistingFileSize
                    Else
                        totalFileSizeGrowth = totalExistingFileSize - totalFileSize
                    End If
                    If countThumbnails.Count - countExistingThumbnails.Count = 0 Then totalFileSizeGrowth = Nothing
                    ' The four branches differ only in which way each count difference is
                    ' subtracted, chosen so the printed number is never negative. For example, 5
                    ' thumbnails before and 8 after prints 3.
                    If countThumbnails.Count > countExistingThumbnails.Count Then
                        If countPreviews.Count > countExistingPreviews.Count Then
                            MsgBox("Conversion successful! - The results:" & Environment.NewLine & Environment.NewLine & Environment.NewLine &
                                   countExistingThumbnails.Count & " Thumbnail(s) and " & countExistingPreviews.Count & " Preview(s) already existed or " & overwrittenOrBackedUp & Environment.NewLine &
                                   countThumbnails.Count - countExistingThumbnails.Count & " Thumbnail(s) and " & countPreviews.Count - countExistingPreviews.Count & " Preview(s) have been newly added." & Environment.NewLine &
                                   Environment.NewLine & "The total disk space the newly added Thumbnail(s) and Preview(s) are using is: " & totalFileSizeGrowth.ToString & sizeUnit & Environment.NewLine &
                                   "The total disk space the Thumbnail(s) and Preview(s) are using is: " & totalFileSize.ToString & sizeUnit, MsgBoxStyle.Information)
                        Else
                            MsgBox("Conversion successful! - The results:" & Environment.NewLine & Environment.NewLine & Environment.NewLine &
                                   countExistingThumbnails.Count & " Thumbnail(s) and " & countExistingPreviews.Count & " Preview(s) already existed or " & overwrittenOrBackedUp & Environment.NewLine &
                                   countThumbnails.Count - countExistingThumbnails.Count & " Thumbnail(s) and " & countExistingPreviews.Count - countPreviews.Count & " Preview(s) have been newly added." & Environment.NewLine &
                                   Environment.NewLine & "The total disk space the newly added Thumbnail(s) and Preview(s) are using is: " & totalFileSizeGrowth.ToString & sizeUnit & Environment.NewLine &
                                   "The total disk space the Thumbnail(s) and Preview(s) are using is: " & totalFileSize.ToString & sizeUnit, MsgBoxStyle.Information)
                        End If
                    Else
                        If countPreviews.Count > countExistingPreviews.Count Then
                            MsgBox("Conversion successful! - The results:" & Environment.NewLine & Environment.NewLine & Environment.NewLine &
                                   countExistingThumbnails.Count & " Thumbnail(s) and " & countExistingPreviews.Count & " Preview(s) already existed or " & overwrittenOrBackedUp & Environment.NewLine &
                                   countExistingThumbnails.Count - countThumbnails.Count & " Thumbnail(s) and " & countPreviews.Count - countExistingPreviews.Count & " Preview(s) have been newly added." & Environment.NewLine &
                                   Environment.NewLine & "The total disk space the newly added Thumbnail(s) and Preview(s) are using is: " & totalFileSizeGrowth.ToString & sizeUnit & Environment.NewLine &
                                   "The total disk space the Thumbnail(s) and Preview(s) are using is: " & totalFileSize.ToString & sizeUnit, MsgBoxStyle.Information)
                        Else
                            MsgBox("Conversion successful! - The results:" & Environment.NewLine & Environment.NewLine & Environment.NewLine &
                                   countExistingThumbnails.Count & " Thumbnail(s) and " & countExistingPreviews.Count & " Preview(s) already existed or " & overwrittenOrBackedUp & Environment.NewLine &
                                   countExistingThumbnails.Count - countThumbnails.Count & " Thumbnail(s) and " & countExistingPreviews.Count - countPreviews.Count & " Preview(s) have been newly added." & Environment.NewLine &
                                   Environment.NewLine & "The total disk space the newly added Thumbnail(s) and Preview(s) are using is: " & totalFileSizeGrowth.ToString & sizeUnit & Environment.NewLine &
                                   "The total disk space the Thumbnail(s) and Preview(s) are using is: " & totalFileSize.ToString & sizeUnit, MsgBoxStyle.Information)
                        End If
                    End If
                Else
                    ' For a fresh folder every counted file is new, so no comparison is shown.
                    MsgBox("Conversion successful! - The results:" & Environment.NewLine & Environment.NewLine & Environment.NewLine &
                           countThumbnails.Count & " Thumbnail(s) and " & countPreviews.Count & " Preview(s) have been created." & Environment.NewLine & Environment.NewLine &
                           "The total disk space the Thumbnail(s) and Preview(s) are using is: " & totalFileSize.ToString & sizeUnit, MsgBoxStyle.Information)
                End If
                ' Nothing is 0 for these Integers, which readies both counters for the next run's
                ' summing.
                totalConversions = Nothing
                currentConversion = Nothing

                ' Only this form's bar and label are reset, not Dialog1's.
                ProgressBar.Value = Nothing
                progressLabel.Text = "  Standing by..."

            End If
        Else
            errorMessage("invalidFolder")
        End If
' Every path through convertFiles ends here, including the validation errors and Cancel, so an
' auto-started run always reaches Close.
closeCheck:
        If autoStartConversion = 1 Then
            Close()
        End If
    End Sub

    'When the form is loaded and you press the button, the conversion will start.
    Public Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Starts a run by hand. autoStartConversion stays 0 unless a switch set it, so progress
        ' goes to this form.
        convertFiles()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' In auto-start mode, picking a folder here also starts a run.
        selectFolder()
    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' Each track-bar step is 5 quality points, so position 17 shows 85. The text box value is
        ' what the converter commands use.
        thumbnailQuality.Text = TrackBar1.Value * 5
    End Sub

    Private Sub TrackBar2_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar2.Scroll
        ' Same scale of 5 points per step, for previews.
        previewQuality.Text = TrackBar2.Value * 5
    End Sub

    ''' <summary>
    ''' Keeps the integer flag in step with the check box. Command-line switches change the check
    ''' box state, which also lands here.
    ''' </summary>
    Private Sub JPGCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JPGCheckBox.CheckedChanged
        If JPGCheckBox.Checked Then
            convertJPG = 1
        ElseIf Not JPGCheckBox.Checked Then
            convertJPG = 0
        End If
    End Sub

    Private Sub BMPCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BMPCheckBox.CheckedChanged
        If BMPCheckBox.Checked Then
            convertBMP = 1
        ElseIf Not BMPCheckBox.Checked Then
            convertBMP = 0
        End If
    End Sub

    Private Sub PNGCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PNGCheckBox.CheckedChanged
        If PNGCheckBox.Checked Then
            convertPNG = 1
        ElseIf Not PNGCheckBox.Checked Then
            convertPNG = 0
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The same About box instance is shown each time and brought to the front.
        aboutBox.Show()
        aboutBox.Focus()
    End Sub

    ''' <summary>
    ''' Runs on every change of this button's checked state, not only when it becomes checked.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        selectedTemplate = "Terayon"
        terayonBackground.Show()
        togBackground.Hide()
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        selectedTemplate = "ToG"
        terayonBackground.Hide()
        togBackground.Show()
    End Sub

    ''' <summary>
    ''' After a Yes, deletes the whole output subfolder of the chosen folder, backup subfolder
    ''' included, and reports how many files it held.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If TextBox1.Text.Length = 0 Then
            errorMessage("noFolderSelected")
            Exit Sub
        End If
        If My.Computer.FileSystem.DirectoryExists(TextBox1.Text) Then
            Dim deleteThumbsRequest As MsgBoxResult
            deleteThumbsRequest = MsgBox("Are you sure you want to delete the thumbnails and previews inside this folder:" & Environment.NewLine & TextBox1.Text & "?", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
            If deleteThumbsRequest = MsgBoxResult.Yes Then
                If My.Computer.FileSystem.DirectoryExists(TextBox1.Text & "\previews_and_thumbnails") Then
                    ' Counted before deletion. GetFiles lists top-level files only, so files in
                    ' the backup subfolder are not in the reported number.
                    Dim checkTotalFiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(TextBox1.Text & "\previews_and_thumbnails")
                    My.Computer.FileSystem.DeleteDirectory(TextBox1.Text & "\previews_and_thumbnails", FileIO.DeleteDirectoryOption.DeleteAllContents)
                    MsgBox(checkTotalFiles.Count & " File(s) have been deleted Succesfully.", MsgBoxStyle.Information)
                    ' Clears any bar progress left from an earlier run.
                    ProgressBar.Value = 0
                Else
                    errorMessage("noThumbs")
                End If
            End If
        Else
            errorMessage("invalidFolder")
        End If
    End Sub

    ''' <summary>
    ''' Starting from 1, the count reaches 20 on the 20th tick, which switches Timer1 off and leaves
    ''' the counter at 1 for the next time it is enabled. Nothing else happens on a tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If timer1Ticks = 20 Then
            timer1Ticks = 1
            Timer1.Enabled = False

        Else
            timer1Ticks = timer1Ticks + 1
        End If
    End Sub


End Class
