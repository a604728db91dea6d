Imports System.Reflection

''' <summary>
''' Each job run through the window as a user runs it: the form shown, a "Do it!" button clicked, Mono's
''' folder dialog answered with a temporary folder and every message box read and closed.
''' </summary>
Public Class Form1Tests
    Implements IDisposable
    ''' <summary>
    ''' Each test instance gets its own random folder under the temp path; it holds the placed
    ''' files, is the path given to the folder dialog, and Dispose deletes it with everything
    ''' inside.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' The assembly holding Form1 is a PE file, so copies of it serve as real images with headers
    ''' and sections.
    ''' </summary>
    Private ReadOnly pe As String = GetType(ROMTools.Form1).Assembly.Location

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(root) Then Directory.Delete(root, True)
    End Sub

    ''' <summary>
    ''' The target's folder is created first because File.Copy does not create folders, and
    ''' File.Copy fails if the target already exists, so each name can be placed only once per test.
    ''' </summary>
    Private Function Put(ByVal name As String) As String
        Dim target As String = Path.Combine(root, name)
        Directory.CreateDirectory(Path.GetDirectoryName(target))
        File.Copy(pe, target)
        Return target
    End Function

    ''' <summary>
    ''' Depth-first walk that yields each control and then all of its nested controls, so controls
    ''' inside a dialog's containers are found.
    ''' </summary>
    Private Shared Function Descendants(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Descendants(c)))
    End Function

    ''' <summary>Clicks the named button on a shown Form1 with the named boxes unticked, and gives the messages shown.</summary>
    Private Function Run(ByVal button As String, ParamArray unticked As String()) As List(Of String)
        Dim messages As New List(Of String)
        Dim form As New ROMTools.Form1()
        form.Show()
        For Each box As String In unticked
            ' Find with True searches nested containers, and indexing the result throws if no
            ' control has that name.
            CType(form.Controls.Find(box, True)(0), CheckBox).Checked = False
        Next
        ' The timer ticks on the UI thread while the button's modal dialogs pump messages, which
        ' is how the test answers dialogs that would otherwise keep PerformClick from returning.
        Dim answer As New Timer With {.Interval = 50}
        AddHandler answer.Tick,
            Sub()
                ' OpenForms is copied with ToArray because closing a dialog changes that
                ' collection during the loop.
                For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                    ' A form carrying a private msgbox_text field is treated as a message box; its
                    ' text is recorded in the order shown and the form is closed so the job can go
                    ' on.
                    Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    Dim tree As Control = Descendants(dialog).FirstOrDefault(Function(c) TypeOf c Is TreeView)
                    If text IsNot Nothing Then
                        messages.Add(CStr(text.GetValue(dialog)))
                        dialog.Close()
                    ElseIf tree IsNot Nothing Then
                        ' A form containing a TreeView is taken as the folder browser: its private
                        ' parentDialog field leads back to the FolderBrowserDialog, whose
                        ' SelectedPath is set to root before OK is clicked.
                        Dim browser As FolderBrowserDialog = tree.GetType().GetField("parentDialog", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(tree)
                        browser.SelectedPath = root
                        CType(Descendants(dialog).First(Function(c) c.Text = "OK"), Button).PerformClick()
                    End If
                Next
            End Sub
        answer.Start()
        CType(form.Controls.Find(button, True)(0), Button).PerformClick()
        answer.Stop()
        form.Close()
        Dim programFolder As String = Path.GetDirectoryName(pe)
        ' Every run also checks that no 1.exe or 2.exe is left in the folder holding the program.
        Assert.False(File.Exists(Path.Combine(programFolder, "1.exe")) OrElse File.Exists(Path.Combine(programFolder, "2.exe")))
        Return messages
    End Function

    <Fact>
    Public Sub ExtensionTicksEnableFilesToModule()
        ' The form is never shown here, so Button1's Enabled state depends only on the check boxes
        ' changing.
        Dim form As New ROMTools.Form1()
        Dim button As Control = form.Controls.Find("Button1", True)(0)
        For Each box As String In {"CheckBox1", "CheckBox2", "CheckBox3"}
            CType(form.Controls.Find(box, True)(0), CheckBox).Checked = False
        Next
        Assert.False(button.Enabled)
        CType(form.Controls.Find("CheckBox3", True)(0), CheckBox).Checked = True
        Assert.True(button.Enabled)
    End Sub

    <Fact>
    Public Sub FilesToModuleTurnsFilesIntoModuleFolders()
        Dim top As String = Put("a.exe")
        Dim nested As String = Put("sub\b.dll")
        ' With the recursive box left ticked, both the top file and the nested file are converted,
        ' and each path then becomes a folder holding imageinfo.bin.
        Assert.Equal({"Done! 2 converted and 0 failed."}, Run("Button1"))
        Assert.True(File.Exists(Path.Combine(top, "imageinfo.bin")))
        Assert.True(File.Exists(Path.Combine(nested, "imageinfo.bin")))
    End Sub

    <Fact>
    Public Sub FilesToModuleCountsNonImagesAndStaysAtTopWhenNotRecursive()
        Dim mui As String = Path.Combine(root, "c.mui")
        ' Root is created by hand because Put, which would create it, is not called before the
        ' text file is written.
        Directory.CreateDirectory(root)
        File.WriteAllText(mui, "not an image")
        Dim nested As String = Put("sub\b.dll")
        ' With CheckBox4 unticked, the nested dll stays a plain file, and the text file counts as
        ' one failure but stays in place.
        Assert.Equal({"Done! 0 converted and 1 failed."}, Run("Button1", "CheckBox4"))
        Assert.True(File.Exists(mui))
        Assert.True(File.Exists(nested))
    End Sub

    <Fact>
    Public Sub ModuleToFilesGivesBackTheSameBytesAndPassesOverOtherFolders()
        Dim top As String = Put("a.exe")
        Dim nested As String = Put("sub\b.dll")
        Dim broken As String = Put("c.dll")
        Run("Button1")
        ' Replacing c.dll's headers with text makes rebuilding that one folder fail, while the
        ' other two folders still come back as files.
        File.WriteAllText(Path.Combine(broken, "imageinfo.bin"), "not headers")
        Assert.Equal({"Done! 2 converted and 1 failed."}, Run("Button3"))
        Assert.Equal(File.ReadAllBytes(pe), File.ReadAllBytes(top))
        Assert.Equal(File.ReadAllBytes(pe), File.ReadAllBytes(nested))
        Assert.True(File.Exists(Path.Combine(broken, "imageinfo.bin")))
    End Sub

    <Fact>
    Public Sub ModuleFixerRebuildsAModule()
        Dim module1 As String = Put("a.dll")
        Run("Button1")
        Assert.Equal({"Done! 1 repaired and 0 failed."}, Run("Button2"))
        Assert.True(File.Exists(Path.Combine(module1, "imageinfo.bin")))
        Assert.True(File.Exists(Path.Combine(module1, "S000")))
    End Sub

    <Fact>
    Public Sub ModuleFixerReportsABrokenModule()
        Dim module1 As String = Put("a.dll")
        Run("Button1")
        File.WriteAllText(Path.Combine(module1, "imageinfo.bin"), "not headers")
        ' A failed repair shows the folder path first and then the summary, and leaves the
        ' folder's parts where they were.
        Assert.Equal({module1 + " failed.", "Done! 0 repaired and 1 failed."}, Run("Button2"))
        Assert.True(File.Exists(Path.Combine(module1, "imageinfo.bin")))
    End Sub
End Class
