' Turns the chosen exe, dll and mui files into folders and back by running two helper programs
' that are written out from embedded resources beside the application. Each of the three button
' handlers asks for a root folder and collects its targets, either at the top level or recursively
' depending on a checkbox. It sizes a progress bar to the target count, then runs a helper hidden
' once per target and waits for it before starting the next. Button1 runs the second helper on
' files. Button3 runs the first helper on folders holding imageinfo.bin and lifts the produced
' file out of its folder, and Button2 does that and then runs the second helper on the result. The
' helpers are extracted at the start of a run and deleted at its end or when listing fails.
Imports System.IO
Public Class Form1

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim FBD As New System.Windows.Forms.FolderBrowserDialog 'Cria uma nova janela
        ' Cancelling the dialog skips the whole run, so no helper is extracted.
        If FBD.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            'Determine o OK
            ProgressBar1.Show()
            Dim rootDir As DirectoryInfo
            rootDir = New DirectoryInfo(FBD.SelectedPath)
            'Determinate our shitty variables
            Dim files As New List(Of FileInfo) 'List that stores the file's name
            ' CheckBox4 chooses between all nested folders and only the chosen one, and the same
            ' choice applies to all three file patterns.
            Dim searchMode As SearchOption
            If CheckBox4.Checked = True Then
                searchMode = SearchOption.AllDirectories
            Else
                searchMode = SearchOption.TopDirectoryOnly
            End If
            Dim sucessoes As Integer = 0
            Dim erros As Integer = 0
            'handle it
            Dim start As New ProcessStartInfo(My.Application.Info.DirectoryPath + "\2.exe")
            start.UseShellExecute = False
            start.WindowStyle = ProcessWindowStyle.Hidden
            start.CreateNoWindow = True
            ' The helper must exist on disk before the first Start below; it is deleted again on
            ' both exit paths.
            ExtractVitalComponent(VitalComponents.Reversmode)
            Try
                ' Files are gathered by type in exe, dll, mui order, which is also the order they
                ' are processed in.
                If CheckBox1.Checked = True Then
                    For Each exe As FileInfo In rootDir.GetFiles("*.exe", searchMode)
                        files.Add(exe)
                    Next
                End If
                If CheckBox2.Checked = True Then
                    For Each dll As FileInfo In rootDir.GetFiles("*.dll", searchMode)
                        files.Add(dll)
                    Next
                End If
                If CheckBox3.Checked = True Then
                    For Each mui As FileInfo In rootDir.GetFiles("*.mui", searchMode)
                        files.Add(mui)
                    Next
                End If
            Catch ex As UnauthorizedAccessException
                ' A subfolder that can't be read stops the run before any file is touched.
                File.Delete(My.Application.Info.DirectoryPath + "\2.exe")
                ProgressBar1.Hide()
                MsgBox(ex.Message)
                Exit Sub
            End Try
            'Vamos atualizar a progress bar nesse punk
            ProgressBar1.Maximum = 0
            For Each listedFile In files
                With Me.ProgressBar1
                    .Maximum += 1
                End With

            Next
            For Each currentFile As FileInfo In files
                Dim proc As New Process()
                proc.StartInfo = start
                ' The path is wrapped in quotes so a path with spaces reaches the helper as one
                ' argument.
                proc.StartInfo.Arguments = """" + currentFile.FullName + """"
                proc.Start()
                ' Waiting makes the helpers run one at a time and lets the check below see the
                ' finished result.
                proc.WaitForExit()
                proc.Dispose()
                ' Success is judged only by the result on disk, not by the helper's exit code.
                ' After the helper runs, a folder must exist at the file's own path; for example,
                ' C:\x\foo.dll must now be a folder named C:\x\foo.dll.
                If Directory.Exists(currentFile.FullName) Then
                    sucessoes += 1
                Else
                    erros += 1
                End If
                ProgressBar1.PerformStep()
            Next
            ' Removes the extracted helper once every file has been handled.
            File.Delete(My.Application.Info.DirectoryPath + "\2.exe")
            ProgressBar1.Hide()
            MsgBox("Done! " + sucessoes.ToString + " converted and " + erros.ToString + " failed.")
        End If
    End Sub

    ''' <summary>
    ''' Selects which embedded helper ExtractVitalComponent writes: Recmod goes to 1.exe, Reversmode
    ''' to 2.exe.
    ''' </summary>
    Public Enum VitalComponents
        Recmod
        Reversmode
    End Enum

    ''' <summary>
    ''' Writes the chosen resource's bytes to a fixed name in the application folder, replacing any
    ''' existing file since append is False.
    ''' </summary>
    Public Sub ExtractVitalComponent(ByVal cmpnt As VitalComponents)
        If cmpnt = VitalComponents.Recmod Then
            'Extract Recursive System.Module Enabler
            My.Computer.FileSystem.WriteAllBytes(My.Application.Info.DirectoryPath + "\1.exe", My.Resources.Files.RecMod, False)
        ElseIf cmpnt = VitalComponents.Reversmode Then
            'Extract Reversident
            My.Computer.FileSystem.WriteAllBytes(My.Application.Info.DirectoryPath + "\2.exe", My.Resources.Files.reversmode, False)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' Keeps Button1 enabled only while at least one of the exe, dll or mui boxes is checked, so a
    ''' run started after any box changes has at least one pattern to collect.
    ''' </summary>
    Private Sub CheckBox1_2_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged, CheckBox2.CheckedChanged, CheckBox1.CheckedChanged
        If CheckBox1.Checked = False And CheckBox2.Checked = False And CheckBox3.Checked = False Then
            Button1.Enabled = False
        Else
            Button1.Enabled = True
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'MODULE TO FILES
        Dim FBD As New System.Windows.Forms.FolderBrowserDialog 'Cria uma nova janela
        If FBD.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            'Determine o OK
            ProgressBar2.Show()
            Dim rootDir As DirectoryInfo
            rootDir = New DirectoryInfo(FBD.SelectedPath)
            'Determinate our shitty variables
            Dim searchMode As SearchOption
            ' CheckBox5 picks whether nested folders are listed too.
            If CheckBox5.Checked = True Then
                searchMode = SearchOption.AllDirectories
            Else
                searchMode = SearchOption.TopDirectoryOnly
            End If
            Dim sucessoes As Integer = 0
            Dim erros As Integer = 0
            'handle it
            Dim start As New ProcessStartInfo(My.Application.Info.DirectoryPath + "\1.exe")
            start.UseShellExecute = False
            start.WindowStyle = ProcessWindowStyle.Hidden
            start.CreateNoWindow = True
            ExtractVitalComponent(VitalComponents.Recmod)
            Dim folders As New List(Of DirectoryInfo)
            ' Maximum grows by one per listed folder, including folders that later turn out not to
            ' hold imageinfo.bin.
            ProgressBar2.Maximum = 0
            Try
                For Each di As DirectoryInfo In rootDir.GetDirectories("*", searchMode)
                    folders.Add(di)
                    With Me.ProgressBar2
                        .Maximum += 1
                    End With
                Next
            Catch ex As UnauthorizedAccessException
                ' A subfolder that can't be read stops the run before any folder is touched.
                File.Delete(My.Application.Info.DirectoryPath + "\1.exe")
                ProgressBar2.Hide()
                MsgBox(ex.Message)
                Exit Sub
            End Try
            For Each folder As DirectoryInfo In folders
                Try
                    ' Only folders with imageinfo.bin are handed to the helper; others count as
                    ' neither success nor failure but still advance the bar.
                    If File.Exists(folder.FullName + "\imageinfo.bin") = True Then
                        Dim proc As New Process()
                        proc.StartInfo = start
                        proc.StartInfo.Arguments = """" + folder.FullName + """"
                        proc.Start()
                        proc.WaitForExit()
                        proc.Dispose()
                        ' Attributes are reset to Normal so read-only or hidden files do not block
                        ' the move and delete below.
                        For Each f As FileInfo In folder.GetFiles("*")
                            f.Attributes = FileAttributes.Normal
                        Next
                        ' The helper leaves a file named like the folder inside it. For example,
                        ' C:\x\foo.dll\ becomes C:\x\temp\, then C:\x\temp\foo.dll moves to
                        ' C:\x\foo.dll, and the rest of temp is deleted. A missing file, or a folder
                        ' already named temp beside it, counts as a failure and the folder keeps its name.
                        If Not File.Exists(folder.FullName + "\" + folder.Name) Then Throw New FileNotFoundException(folder.Name)
                        My.Computer.FileSystem.RenameDirectory(folder.FullName, "temp")
                        File.Move(folder.Parent.FullName + "\temp\" + folder.Name, folder.Parent.FullName + "\" + folder.Name)
                        My.Computer.FileSystem.DeleteDirectory(folder.Parent.FullName + "\temp", FileIO.DeleteDirectoryOption.DeleteAllContents)
                        sucessoes += 1
                    End If
                Catch
                    erros += 1
                Finally
                    ' Finally steps the bar once per listed folder, whether it succeeded, failed
                    ' or was skipped.
                    ProgressBar2.PerformStep()
                End Try
            Next
            File.Delete(My.Application.Info.DirectoryPath + "\1.exe")
            ProgressBar2.Hide()
            MsgBox("Done! " + sucessoes.ToString + " converted and " + erros.ToString + " failed.")
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'MODULEFIXER IMPENDING
        Dim FBD As New System.Windows.Forms.FolderBrowserDialog 'Cria uma nova janela
        If FBD.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            'Determine o OK
            ProgressBar3.Show()
            Dim rootDir As DirectoryInfo
            rootDir = New DirectoryInfo(FBD.SelectedPath)
            'Determinate our shitty variables
            Dim searchMode As SearchOption
            ' CheckBox6 picks whether nested folders are listed too.
            If CheckBox6.Checked = True Then
                searchMode = SearchOption.AllDirectories
            Else
                searchMode = SearchOption.TopDirectoryOnly
            End If
            Dim sucessoes As Integer = 0
            Dim erros As Integer = 0
            'handle it
            Dim start As New ProcessStartInfo(My.Application.Info.DirectoryPath + "\1.exe")
            start.UseShellExecute = False
            start.WindowStyle = ProcessWindowStyle.Hidden
            start.CreateNoWindow = True
            ' A second start info for the other helper, used after the folder has been turned back
            ' into a file.
            Dim start2 As New ProcessStartInfo(My.Application.Info.DirectoryPath + "\2.exe")
            start2.UseShellExecute = False
            start2.WindowStyle = ProcessWindowStyle.Hidden
            start2.CreateNoWindow = True
            ' Both helpers are extracted because each qualifying folder goes through both in turn.
            ExtractVitalComponent(VitalComponents.Recmod)
            ExtractVitalComponent(VitalComponents.Reversmode)
            Dim folders As New List(Of DirectoryInfo)
            ProgressBar3.Maximum = 0
            Try
                For Each di As DirectoryInfo In rootDir.GetDirectories("*", searchMode)
                    folders.Add(di)
                    With Me.ProgressBar3
                        .Maximum += 1
                    End With
                Next
            Catch ex As UnauthorizedAccessException
                ' A subfolder that can't be read stops the run before any folder is touched.
                File.Delete(My.Application.Info.DirectoryPath + "\1.exe")
                File.Delete(My.Application.Info.DirectoryPath + "\2.exe")
                ProgressBar3.Hide()
                MsgBox(ex.Message)
                Exit Sub
            End Try
            For Each folder As DirectoryInfo In folders
                Try
                    If File.Exists(folder.FullName + "\imageinfo.bin") = True Then
                        Dim proc As New Process()
                        proc.StartInfo = start
                        proc.StartInfo.Arguments = """" + folder.FullName + """"
                        proc.Start()
                        proc.WaitForExit()
                        For Each f As FileInfo In folder.GetFiles("*")
                            f.Attributes = FileAttributes.Normal
                        Next
                        ' The unpacking matches Button3_Click: the file named after the folder
                        ' must exist before the folder is renamed and emptied.
                        If Not File.Exists(folder.FullName + "\" + folder.Name) Then Throw New FileNotFoundException(folder.Name)
                        My.Computer.FileSystem.RenameDirectory(folder.FullName, "temp")
                        File.Move(folder.Parent.FullName + "\temp\" + folder.Name, folder.Parent.FullName + "\" + folder.Name)
                        My.Computer.FileSystem.DeleteDirectory(folder.Parent.FullName + "\temp", FileIO.DeleteDirectoryOption.DeleteAllContents)
                        ' The same Process object is reused for the second helper. Since folder
                        ' still holds the old path, which after the move names the restored file,
                        ' 2.exe receives that file.
                        proc.StartInfo = start2
                        proc.StartInfo.Arguments = """" + folder.FullName + """"
                        proc.Start()
                        proc.WaitForExit()
                        proc.Dispose()

                        sucessoes += 1
                    End If
                Catch
                    ' Unlike Button3_Click, each failed folder also gets its own message box,
                    ' which pauses the run until dismissed.
                    erros += 1
                    MsgBox(folder.FullName + " failed.")
                Finally
                    ProgressBar3.PerformStep()
                End Try
            Next
            File.Delete(My.Application.Info.DirectoryPath + "\1.exe")
            File.Delete(My.Application.Info.DirectoryPath + "\2.exe")
            ProgressBar3.Hide()
            ' A folder counts as repaired only when both helpers ran and the move finished without
            ' an exception.
            MsgBox("Done! " + sucessoes.ToString + " repaired and " + erros.ToString + " failed.")
        End If

    End Sub
End Class
