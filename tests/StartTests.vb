''' <summary>
''' Starts the program without i_view32.exe, and with command-line switches, then checks the first
''' question asked and the presets the main window shows.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub WithoutIrfanViewTheStartAsksToSearchAndClosesOnNo()
        NewWorkFolder(irfanView:=False)
        Dim shown As Boolean = False
        Dim driver As Driver = Driver.Run(Sub(form) shown = True, DialogResult.No)
        Assert.Equal({"i_view32.exe not found!!" & Environment.NewLine & "Do you want to search for it?"}, driver.Messages)
        Assert.False(shown)
        Assert.Null(driver.Failure)
    End Sub

    <Fact>
    Public Sub CommandLineSwitchesPresetTheMainWindow()
        NewWorkFolder(irfanView:=True)
        ' The expected presets line follows Host's field order: template, thumbnail quality and
        ' trackbar, preview quality and trackbar, three extension checkboxes, folder, jpgFix
        ' visible.
        Dim output As String = RunWithSwitches("/template=tog /tq=72 /previewquality=150 /convertjpg /png /f=\tmp\pics /jpgfix", "")
        Assert.Contains("presets: ToG|72|14|100|20|True|False|True|\tmp\pics|True", output)
    End Sub

End Class
