''' <summary>
''' Shows program information in an about dialog and offers a self-update check. On load, the title,
''' version and description are filled in. The update button downloads a settings file, reads the
''' released version from its first line and compares it with the running assembly's version. If the
''' released version is higher and the user agrees, the URL on the second line is used to fetch a
''' replacement executable. A batch script is then written and started to swap the files after this
''' process exits. The array fields hold the split settings lines between these steps within one
''' click.
''' </summary>
Public NotInheritable Class AboutBox1

    Private updates_ini As Array
    Private updates_ini_version As Array
    Private releasedVersion As String
    Private downloadURL As Array

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title of the form.
        Dim applicationTitle As String
        ' When no title is set, the assembly file name without its extension is used, so the
        ' caption never reads just "About ".
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", applicationTitle)
        ' Initialize all of the text displayed on the About Box.
        Me.LabelVersion.Text = My.Application.Info.Version.ToString
        Me.TextBoxDescription.Text = "This program has been created specially for the use of creating Thumbnails and Previews from images to be shown at your personal fileserver." + Environment.NewLine + Environment.NewLine + "'HFS Terayon' (Created by Red Kite) and 'Thunderchicken of Glory' (Created by Night Owl) are both templates for Http File Server." + Environment.NewLine + Environment.NewLine + "Http File Server (HFS) can be downloaded at http://www.rejetto.com/hfs; both templates can be downloaded using the HFS Forum located at http://www.rejetto.com/forum." + Environment.NewLine + Environment.NewLine + "The author of the external program, IrfanView v4.00, that this program is using to create the actual images, gave Permission to distribute the file along with the Thumbnail and Preview Generator. IrfanView can be downloaded at http://www.irfanview.com." + Environment.NewLine + Environment.NewLine + "This program may be used and distributed as long as Credits for both this program and IrfanView will be given."


    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Disabled for the whole check so a second click cannot start an overlapping download; it
        ' is re-enabled only after a failed download or a No answer.
        Button1.Enabled = False
        ' A stale copy is removed first, so the existence check after the download reflects this
        ' attempt only.
        If My.Computer.FileSystem.FileExists("updates.ini") Then
            My.Computer.FileSystem.DeleteFile("updates.ini")
        End If

        ' Only network errors are caught; the button is restored so the user can try again.
        Try
            My.Computer.Network.DownloadFile( _
            "http://updates.example/checkingForUpdates/updates.ini", _
            "updates.ini", "UPDATE_USER_PLACEHOLDER", "UPDATE_PASSWORD_PLACEHOLDER")
        Catch ex As System.Net.WebException
            MsgBox("The update server could not be reached." + Environment.NewLine + ex.Message, MsgBoxStyle.Critical)
            Button1.Enabled = True
            Exit Sub
        End Try

        If My.Computer.FileSystem.FileExists("updates.ini") Then
            ' Lines are split on the platform newline with empty lines dropped, so index 0 must
            ' hold the version line and index 1 the URL line.
            updates_ini = My.Computer.FileSystem.ReadAllText("updates.ini").Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)

            updates_ini_version = Split(updates_ini(0), "version=")
            releasedVersion = updates_ini_version(1)

            If New Version(releasedVersion) < My.Application.Info.Version Then
                MsgBox("Your version: " + My.Application.Info.Version.ToString + Environment.NewLine + _
                       "Current released version: " + releasedVersion + Environment.NewLine + _
                       Environment.NewLine + "Your version is newer than the one released, no update required", MsgBoxStyle.Exclamation)
                My.Computer.FileSystem.DeleteFile("updates.ini")
            End If

            ' The settings file is deleted in each branch because it is only needed for this
            ' comparison.
            If New Version(releasedVersion) = My.Application.Info.Version Then
                MsgBox("Your version: " + My.Application.Info.Version.ToString + Environment.NewLine + _
                       "Current released version: " + releasedVersion + Environment.NewLine + _
                       Environment.NewLine + "This program is up to date!", MsgBoxStyle.Exclamation)
                My.Computer.FileSystem.DeleteFile("updates.ini")
            End If


            If New Version(releasedVersion) > My.Application.Info.Version Then
                Dim msgDialog As MsgBoxResult
                msgDialog = MsgBox("Your version: " + My.Application.Info.Version.ToString + Environment.NewLine + _
                                    "Current released version: " + releasedVersion + Environment.NewLine + _
                                    Environment.NewLine + "There is an update available, do you want to download and install it?", _
                                    MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo)
                ' Deleting the file here is harmless because updates_ini still holds its lines in
                ' memory for the URL lookup below.
                My.Computer.FileSystem.DeleteFile("updates.ini")

                If msgDialog = MsgBoxResult.Yes Then
                    ' Same split as the version line: "url=..." yields the address at index 1.
                    downloadURL = Split(updates_ini(1), "url=")
                    Try
                        ' The new file gets a prefixed name so the running executable stays in
                        ' place until the script replaces it; progress UI is shown, the timeout is
                        ' 100000 milliseconds, an existing file is overwritten, and a user cancel
                        ' does not throw.
                        My.Computer.Network.DownloadFile(downloadURL(1), "new-Thumbnail and Preview Generator GUI.exe", "UPDATE_USER_PLACEHOLDER", "UPDATE_PASSWORD_PLACEHOLDER", True, 100000, True, FileIO.UICancelOption.DoNothing)
                    Catch ex As System.Net.WebException
                        MsgBox("The update could not be downloaded." + Environment.NewLine + ex.Message, MsgBoxStyle.Critical)
                        Button1.Enabled = True
                        Exit Sub
                    End Try

                    ' The script is built only when the new executable exists on disk.
                    If My.Computer.FileSystem.FileExists("new-Thumbnail and Preview Generator GUI.exe") Then

                        ' The writer opens in append mode, so an old script must be removed or
                        ' these lines would follow its contents.
                        If My.Computer.FileSystem.FileExists("update.bat") Then
                            My.Computer.FileSystem.DeleteFile("update.bat")
                        End If
                        Dim writer As System.IO.StreamWriter
                        writer = My.Computer.FileSystem.OpenTextFileWriter("update.bat", True)
                        writer.WriteLine(" ")
                        writer.WriteLine("@echo off")
                        writer.WriteLine("cls")
                        writer.WriteLine("echo. Waiting for the file to close.. ")
                        ' Pinging localhost five times gives a pause of a few seconds so this
                        ' program can exit and release its executable before del runs.
                        writer.WriteLine("ping localhost -n 5 > nul")
                        writer.WriteLine("cls")
                        writer.WriteLine("echo. Updating the file..")
                        ' Chr(34) quotes are needed because the file names contain spaces.
                        writer.WriteLine("del " + Chr(34) + "Thumbnail and Preview Generator GUI.exe" + Chr(34))
                        writer.WriteLine("ren " + Chr(34) + "new-Thumbnail and Preview Generator GUI.exe" + Chr(34) + " " + Chr(34) + "Thumbnail and Preview Generator GUI.exe" + Chr(34))

                        writer.WriteLine("ping localhost -n 2 > nul")
                        writer.WriteLine("echo. Launching the updated file..")
                        writer.WriteLine("ping localhost -n 2 > nul")
                        writer.Close()
                        ' The script starts first so its process Id can be passed on; the relaunch
                        ' line is appended while the script is still pausing, and the batch
                        ' interpreter reads it when it gets there.
                        Dim updater As Process = Diagnostics.Process.Start("update.bat")
                        writer = My.Computer.FileSystem.OpenTextFileWriter("update.bat", True)
                        ' Relaunches the replaced executable with /updated= set to the script's
                        ' process Id.
                        writer.WriteLine(Chr(34) + "Thumbnail and Preview Generator GUI.exe" + Chr(34) + " " + "/updated=" + updater.Id.ToString)
                        writer.Close()
                        ' The main form is closed while the script waits, so the old file can be
                        ' removed.
                        Form1.Close()
                    End If
                End If

                ' A No answer restores the button so the check can be repeated.
                If msgDialog = MsgBoxResult.No Then
                    Button1.Enabled = True
                End If

            End If
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Hide()
    End Sub

End Class
