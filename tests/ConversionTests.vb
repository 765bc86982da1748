''' <summary>
''' Drives the program through its main window, or through its command-line start with
''' RunWithSwitches, over picture folders made in a fresh working folder. It checks the files
''' written to previews_and_thumbnails, the message box texts in order, and the progress shown at
''' each message. Driver answers each message box and dialog from its queue in order. Each test's
''' answer list must therefore follow the order in which the program asks. Tests that convert first
''' copy i_view32.exe into the working folder with NewWorkFolder(irfanView:=True).
''' </summary>
Public Class ConversionTests

    ' The output folder of a picture folder.
    Private Shared Function Output(ByVal pictures As String, Optional ByVal name As String = "") As String
        ' With the default empty name, Path.Combine returns the output folder itself.
        Return IO.Path.Combine(pictures, "previews_and_thumbnails", name)
    End Function

    ' A picture folder with a.jpg and b.jpg whose output folder already holds an older thumbnail
    ' and preview of a.jpg.
    Private Shared Function PicturesWithOldOutput() As String
        Dim pictures As String = NewPictureFolder(600, 400, "a.jpg", "b.jpg")
        IO.Directory.CreateDirectory(Output(pictures))
        ' These files hold the text "OLD" rather than an image, so a test can tell a kept old file
        ' from a newly written one by its content.
        IO.File.WriteAllText(Output(pictures, "thumb-a.jpg.jpg"), "OLD")
        IO.File.WriteAllText(Output(pictures, "prev-a.jpg.jpg"), "OLD")
        Return pictures
    End Function

    ' Starts the program, then converts the JPGs of the folder with the Terayon template from the
    ' main window.
    Private Shared Function ConvertJpgs(ByVal pictures As String, ParamArray answers() As Object) As Driver
        ' The steps run on the UI thread once Form1 is visible. Button2 starts the conversion, and
        ' Driver's timer answers the modal message boxes it opens, taking each answer in turn.
        Return Driver.Run(Sub(form)
                              form.RadioButton1.Checked = True
                              form.TextBox1.Text = pictures
                              form.JPGCheckBox.Checked = True
                              form.Button2.PerformClick()
                          End Sub, answers)
    End Function

    ' The command line's form of a folder: backslashes, as the switches are split at "/".
    Private Shared Function Switch(ByVal folder As String) As String
        ' RunWithSwitches doubles these backslashes again, because Mono splits the arguments as a
        ' shell does.
        Return "/f=" & folder.Replace("/", "\")
    End Function

    <Theory>
    <InlineData(True, "jpg,bmp,png", 64, 480, 320, 99)>
    <InlineData(False, "png", 50, 320, 213, 100)>
    Public Sub StartWritesThumbnailsAndPreviewsOfTheTemplate(ByVal terayon As Boolean, ByVal extensions As String, ByVal thumbnailSide As Integer, ByVal previewWidth As Integer, ByVal previewHeight As Integer, ByVal progress As Integer)
        NewWorkFolder(irfanView:=True)
        ' "B.JPG" checks that extensions match without regard to case. c.bmp and d.png give the
        ' BMP and PNG checkboxes something to pick up.
        Dim pictures As String = NewPictureFolder(960, 640, "a.jpg", "B.JPG", "c.bmp", "d.png")
        Dim driver As Driver = Driver.Run(Sub(form)
                                              If terayon Then form.RadioButton1.Checked = True Else form.RadioButton2.Checked = True
                                              form.TextBox1.Text = pictures
                                              form.JPGCheckBox.Checked = extensions.Contains("jpg")
                                              form.BMPCheckBox.Checked = extensions.Contains("bmp")
                                              form.PNGCheckBox.Checked = extensions.Contains("png")
                                              form.Button2.PerformClick()
                                          End Sub)

        ' The expected sources are the files whose last three letters, in lower case, are among
        ' the chosen extensions; for "png" that is only d.png.
        Dim names As String() = IO.Directory.GetFiles(pictures).Select(Function(file) IO.Path.GetFileName(file)).Where(Function(name) extensions.Contains(LCase(Right(name, 3)))).ToArray()
        ' Each source gives exactly one thumbnail and one preview, and nothing else is written.
        Assert.Equal(names.Length * 2, IO.Directory.GetFiles(Output(pictures)).Length)
        For Each name As String In names
            ' Output names keep the source's base name and add the extension in lower case, so
            ' B.JPG gives thumb-B.jpg.jpg. Thumbnails are square. Previews keep the 3:2 ratio of
            ' 960x640: 480x320 halves both sides, and 320x213 comes from 640·320/960 = 213.3.
            Assert.Equal(New Size(thumbnailSide, thumbnailSide), ImageSize(Output(pictures, "thumb-" & IO.Path.GetFileNameWithoutExtension(name) & "." & LCase(Right(name, 3)) & ".jpg")))
            Assert.Equal(New Size(previewWidth, previewHeight), ImageSize(Output(pictures, "prev-" & IO.Path.GetFileNameWithoutExtension(name) & "." & LCase(Right(name, 3)) & ".jpg")))
        Next
        Assert.Single(driver.Messages)
        Assert.StartsWith("Conversion successful! - The results:", driver.Messages(0))
        Assert.Contains(names.Length & " Thumbnail(s) and " & names.Length & " Preview(s) have been created.", driver.Messages(0))
        Assert.Contains(" Kilo Bytes (KB).", driver.Messages(0))
        Assert.Equal("Form1: Done! " & progress, driver.Progress(0))
        Assert.Null(driver.Failure)
    End Sub

    <Fact>
    Public Sub StartChecksTemplateFolderAndExtensionsFirst()
        NewWorkFolder(irfanView:=True)
        Dim pictures As String = NewPictureFolder(100, 100, "a.jpg")
        Dim chosenFolder As String = Nothing
        ' Answers are used in order. The first OK answers the missing-template message. The second
        ' OK answers the missing-folder message. The path answers the folder browser that follows
        ' that message. The last two messages get OK because the queue is empty. The checks run in
        ' the order template, folder, folder exists, extension, and each one stops before the
        ' output folder is made.
        Dim driver As Driver = Driver.Run(Sub(form)
                                              form.Button2.PerformClick()
                                              form.RadioButton1.Checked = True
                                              form.Button2.PerformClick()
                                              chosenFolder = form.TextBox1.Text
                                              form.TextBox1.Text = IO.Path.Combine(pictures, "missing")
                                              form.Button2.PerformClick()
                                              form.TextBox1.Text = pictures
                                              form.Button2.PerformClick()
                                          End Sub, DialogResult.OK, DialogResult.OK, pictures)

        Assert.Equal({"You have to select a Template before you can convert anything.",
                      "You have to select a folder first.",
                      "The selected folder does not exist, please re-check the path.",
                      "You havent selected a single file extension you want to get converted."}, driver.Messages)
        Assert.Equal(pictures, chosenFolder)
        Assert.False(IO.Directory.Exists(Output(pictures)))
        Assert.Null(driver.Failure)
    End Sub

    <Theory>
    <InlineData("Yes", "have been restored by backups.")>
    <InlineData("No", "have been overwritten.")>
    Public Sub ExistingOutputIsBackedUpAndRestoredOrOverwritten(ByVal answer As String, ByVal result As String)
        NewWorkFolder(irfanView:=True)
        Dim pictures As String = PicturesWithOldOutput()
        ' [Enum].Parse turns "Yes" or "No" into the DialogResult that answers the question about
        ' existing output.
        Dim driver As Driver = ConvertJpgs(pictures, [Enum].Parse(GetType(DialogResult), answer))

        Assert.StartsWith("There might already be thumbnails and previews present in this folder", driver.Messages(0))
        ' Only a.jpg had old output, so one pair counts as existing and b.jpg's pair counts as
        ' newly added.
        Assert.Contains("1 Thumbnail(s) and 1 Preview(s) already existed or " & result & Environment.NewLine & "1 Thumbnail(s) and 1 Preview(s) have been newly added.", driver.Messages(1))
        Assert.Equal("Form1: Done! 100", driver.Progress(1))
        ' The backups are restored over the new files of the same name.
        Assert.Equal(answer = "Yes", IO.File.ReadAllText(Output(pictures, "thumb-a.jpg.jpg")) = "OLD")
        Assert.Equal(New Size(64, 64), ImageSize(Output(pictures, "thumb-b.jpg.jpg")))
        ' Four files are left, a thumbnail and a preview each of a and b, and no backup folder
        ' remains.
        Assert.Equal(4, IO.Directory.GetFiles(Output(pictures)).Length)
        Assert.False(IO.Directory.Exists(Output(pictures, "backup")))
        Assert.Null(driver.Failure)
    End Sub

    <Fact>
    Public Sub CancelOnExistingOutputConvertsNothing()
        NewWorkFolder(irfanView:=True)
        Dim pictures As String = PicturesWithOldOutput()
        ' Cancel answers the question about existing output, so no second message follows and the
        ' old files stay as they were.
        Dim driver As Driver = ConvertJpgs(pictures, DialogResult.Cancel)

        Assert.Single(driver.Messages)
        Assert.Equal({"prev-a.jpg.jpg", "thumb-a.jpg.jpg"}, IO.Directory.GetFiles(Output(pictures)).Select(Function(file) IO.Path.GetFileName(file)).OrderBy(Function(name) name))
        Assert.Equal("OLD", IO.File.ReadAllText(Output(pictures, "thumb-a.jpg.jpg")))
    End Sub

    <Fact>
    Public Sub LessOutputThanBeforeStaysInTheUnitOfTheNewTotal()
        NewWorkFolder(irfanView:=True)
        Dim pictures As String = NewPictureFolder(200, 200, "a.jpg")
        IO.Directory.CreateDirectory(Output(pictures))
        ' This zero-filled preview of 1536 KB is larger than what the conversion writes, so the
        ' folder's total afterwards is smaller than before.
        IO.File.WriteAllBytes(Output(pictures, "prev-a.jpg.jpg"), New Byte(1536 * 1024 - 1) {})
        Dim driver As Driver = ConvertJpgs(pictures, DialogResult.No)

        ' The expected size is recomputed from the folder after the run, as bytes/1024 truncated
        ' to two decimals. For example, 5000 bytes gives 4.8828, then 488.28, then 488, then 4.88
        ' KB.
        Assert.Contains("are using is: " & Decimal.Truncate(IO.Directory.GetFiles(Output(pictures)).Sum(Function(file) New IO.FileInfo(file).Length) / 1024 * 100) / 100 & " Kilo Bytes (KB).", driver.Messages(1))
    End Sub

    ' "?" takes the folder from the browser, once.
    <Theory>
    <InlineData("/launch /silent=overwrite /t=ter /jpg ", "have been overwritten.")>
    <InlineData("/start /s=b /t=ter /jpg ", "have been restored by backups.")>
    <InlineData("/start /s=o /t=ter /jpg /f=?", "have been overwritten.")>
    Public Sub AutoStartConvertsInTheProgressWindowAndCloses(ByVal switches As String, ByVal result As String)
        NewWorkFolder(irfanView:=True)
        Dim pictures As String = PicturesWithOldOutput()
        ' For switches ending in "?", the picture folder goes in ANSWERS, and Driver gives it to
        ' the folder browser. The other switches get the folder appended as /f=.
        Dim printed As String = If(switches.EndsWith("?"), RunWithSwitches(switches, pictures), RunWithSwitches(switches & Switch(pictures), ""))

        ' With /s or /silent, the question about existing output is never shown and the chosen
        ' mode is applied. Progress comes from Dialog1. A missing "presets:" line means the main
        ' window never became visible, since Driver runs the steps only on a visible Form1.
        Assert.DoesNotContain("Exception", printed)
        Assert.DoesNotContain("There might already be", printed)
        Assert.Contains("already existed or " & result, printed)
        Assert.Contains("progress: Dialog1: Done! 100", printed)
        Assert.DoesNotContain("presets:", printed)
        Assert.Equal(New Size(64, 64), ImageSize(Output(pictures, "thumb-b.jpg.jpg")))
    End Sub

    ' With i_view32.exe in the working folder, and with one chosen elsewhere when the start asks
    ' for it, every step runs through it.
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub JpgFixConvertsThroughBitmapsThatAreRemovedAfterwards(ByVal irfanViewHere As Boolean)
        ' Without i_view32.exe in the working folder, "Yes" answers the search question and the
        ' path from IrfanViewStandIn answers the file dialog.
        NewWorkFolder(irfanViewHere)
        Dim pictures As String = NewPictureFolder(800, 600, "a.jpg", "b.png")
        Dim printed As String = RunWithSwitches("/launch /jpgfix /t=ter /jpg " & Switch(pictures), If(irfanViewHere, "", "Yes," & IrfanViewStandIn()))

        Assert.Equal(Not irfanViewHere, printed.Contains("message: i_view32.exe not found!!"))
        ' Only a.jpg is counted, because /jpg is the only extension switch; b.png is left out.
        Assert.Contains("1 Thumbnail(s) and 1 Preview(s) have been created.", printed)
        Assert.Contains("progress: Dialog1: Done! 99", printed)
        Assert.Equal(New Size(64, 64), ImageSize(Output(pictures, "thumb-a.jpg.jpg")))
        ' 427x320 keeps the 4:3 ratio of 800x600 with a short side of 320: 800·320/600 = 426.7,
        ' rounded to 427.
        Assert.Equal(New Size(427, 320), ImageSize(Output(pictures, "prev-a.jpg.jpg")))
        ' Only two files remain, so no bitmap made on the way is left behind.
        Assert.Equal(2, IO.Directory.GetFiles(Output(pictures)).Length)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheOutputFolderAfterAsking()
        NewWorkFolder(irfanView:=True)
        Dim pictures As String = PicturesWithOldOutput()
        ' An extra subfolder checks that the whole output folder is removed. The message counts
        ' only the two files.
        IO.Directory.CreateDirectory(Output(pictures, "backup"))
        Dim driver As Driver = Driver.Run(Sub(form)
                                              form.TextBox1.Text = pictures
                                              form.Button4.PerformClick()
                                          End Sub, DialogResult.Yes)

        Assert.Equal({"Are you sure you want to delete the thumbnails and previews inside this folder:" & Environment.NewLine & pictures & "?",
                      "2 File(s) have been deleted Succesfully."}, driver.Messages)
        Assert.False(IO.Directory.Exists(Output(pictures)))
    End Sub

    <Fact>
    Public Sub DeleteNeedsAFolderWithOutput()
        NewWorkFolder(irfanView:=True)
        Dim pictures As String = NewPictureFolder(100, 100, "a.jpg")
        ' Answers are used in order. OK answers the missing-folder message. Cancel answers the
        ' folder browser that follows it. The next OK answers the missing-folder-path message. Yes
        ' confirms the deletion. The last message gets OK because the queue is empty.
        Dim driver As Driver = Driver.Run(Sub(form)
                                              form.Button4.PerformClick()
                                              form.TextBox1.Text = IO.Path.Combine(pictures, "missing")
                                              form.Button4.PerformClick()
                                              form.TextBox1.Text = pictures
                                              form.Button4.PerformClick()
                                          End Sub, DialogResult.OK, DialogResult.Cancel, DialogResult.OK, DialogResult.Yes)

        Assert.Equal({"You have to select a folder first.",
                      "The selected folder does not exist, please re-check the path.",
                      "Are you sure you want to delete the thumbnails and previews inside this folder:" & Environment.NewLine & pictures & "?",
                      "No thumbnails or previews found!"}, driver.Messages)
        ' Finding no output deletes nothing, and the picture folder itself stays.
        Assert.True(IO.Directory.Exists(pictures))
    End Sub

End Class
