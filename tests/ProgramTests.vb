Imports System.IO
Imports NAudio.Wave
Imports Voice_Navigator_Audio_Converter_and_Config_File_Generator

''' <summary>
''' Each test starts the program through its own entry point and works its window as a user
''' would: toolbar buttons, menu items, and the dialogs they open.
''' </summary>
Public Class ProgramTests

    ''' <summary>
    ''' xUnit builds a new class instance for each test, so every test gets its own fresh temporary
    ''' folder for the WAV, MP3 and INI files it writes.
    ''' </summary>
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName

    ''' <summary>
    ''' Starts the program and runs the steps on its main window once it shows; the program
    ''' ends when the window closes.
    ''' </summary>
    Private Shared Sub RunProgram(steps As Action(Of frmConverter))
        ' The steps run inside the program's message loop, so an exception there is caught and
        ' kept here, then thrown again after the loop has ended.
        Dim failure As Exception = Nothing
        ' This timer has a Tick event, so it ticks on the thread that runs the program's message
        ' loop and can touch the window directly.
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       Dim form = Application.OpenForms.OfType(Of frmConverter)().FirstOrDefault()
                                       If form Is Nothing Then Return
                                       ' The timer stops before the steps run so that they run
                                       ' only once, even while they wait on dialogs.
                                       timer.Stop()
                                       Try
                                           steps(form)
                                       Catch ex As Exception
                                           failure = ex
                                       End Try
                                       ' Closing the main window ends the message loop so the
                                       ' Invoke below returns. The check skips this when the steps
                                       ' already closed the window, as the Exit test does.
                                       If Not form.IsDisposed Then form.Close()
                                   End Sub
            timer.Start()
            ' This blocks until the window closes. The empty string array fills the entry point's
            ' single argument parameter, so the program starts as if launched with no arguments.
            GetType(frmConverter).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}})
        End Using
        If failure IsNot Nothing Then Throw failure
    End Sub

    ''' <summary>
    ''' Runs the action and presses OK on each dialog it opens; returns the dialogs' titles.
    ''' </summary>
    Private Shared Function Answer(action As Action) As List(Of String)
        ' Titles are recorded in the order the dialogs appear. Save relies on this: the folder
        ' dialog comes first and the message box second.
        Dim titles As New List(Of String)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       ' Any open form with an accept button counts as a dialog.
                                       ' The timer keeps running, so each dialog opened during the
                                       ' action is answered in turn, and the main window must have
                                       ' no accept button or it would be clicked too.
                                       Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.AcceptButton IsNot Nothing)
                                       If dialog Is Nothing Then Return
                                       titles.Add(dialog.Text)
                                       dialog.AcceptButton.PerformClick()
                                   End Sub
            timer.Start()
            ' The action blocks while a modal dialog is shown. The timer still ticks because the
            ' dialog pumps messages, which is how OK gets pressed.
            action()
        End Using
        Return titles
    End Function

    Private Sub AddAudio(form As frmConverter, ParamArray names As String())
        form.OpenFileDialog.InitialDirectory = Folder
        ' Each name is wrapped in quotes and joined by spaces, the file-name form a multi-select
        ' open dialog uses. The dialog opens in the test folder, so bare names are enough.
        form.OpenFileDialog.FileName = String.Join(" ", names.Select(Function(name) """" & name & """"))
        Assert.Equal({"Open..."}, Answer(AddressOf form.btnAddAud.PerformClick))
    End Sub

    ''' <summary>
    ''' Writes silent 8 kHz mono 16-bit WAV files; NAudio's header makes the file 46 bytes longer
    ''' than its samples.
    ''' </summary>
    Private Sub MakeWav(samples As Integer, ParamArray names As String())
        For Each name In names
            Using writer As New WaveFileWriter(Path.Combine(Folder, name), New WaveFormat(8000, 16, 1))
                ' Each sample takes two bytes. With 8000 samples that is 16000 zero bytes, 1000 ms
                ' of silence at 8 kHz, and 16046 bytes on disk.
                writer.Write(New Byte(samples * 2 - 1) {}, 0, samples * 2)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Picks the target folder in the folder dialog; returns the title of the message box that
    ''' follows.
    ''' </summary>
    Private Shared Function Save(form As frmConverter, item As ToolStripMenuItem, target As String) As String
        form.FolderBrowserDialog.SelectedPath = target
        Dim titles = Answer(AddressOf item.PerformClick)
        ' Exactly two dialogs must appear: the folder picker and then the message box that reports
        ' the result.
        Assert.Equal(2, titles.Count)
        Return titles(1)
    End Function

    Private Shared Function Names(form As frmConverter) As String()
        Return form.lvAudio.Items.Cast(Of ListViewItem)().Select(Function(row) row.Text).ToArray()
    End Function

    <Fact>
    Public Sub StartShowsTheWindowWithTheFolderDialogAtTheSavedPath()
        Dim target = Directory.CreateDirectory(Path.Combine(Folder, "Set1")).FullName
        RunProgram(Sub(form) Save(form, form.GenerateConfigFileOnlyToolStripMenuItem, target))
        ' The first run saved the chosen folder. Reloading makes the second run read the stored
        ' settings rather than the values the first run left in memory.
        Voice_Navigator_Audio_Converter_and_Config_File_Generator.My.MySettings.Default.Reload()
        RunProgram(Sub(form)
                       Assert.True(form.Visible)
                       Assert.Equal({"File", "Help"}, form.MenuStrip1.Items.Cast(Of ToolStripItem)().Select(Function(item) item.Text))
                       Assert.Equal({"Add Audio", "Delete Audio", "Remove un-use Audio files"}, form.ToolStrip1.Items.Cast(Of ToolStripItem)().Select(Function(item) item.Text))
                       Assert.Equal(5, form.lvAudio.Columns.Count)
                       Assert.Equal(target, form.FolderBrowserDialog.SelectedPath)
                   End Sub)
    End Sub

    <Fact>
    Public Sub AddAudioListsEachWavFile()
        MakeWav(8000, "one.wav")
        MakeWav(745, "short.wav")
        RunProgram(Sub(form)
                       AddAudio(form, "one.wav", "short.wav")
                       Dim rows = form.lvAudio.Items.Cast(Of ListViewItem)().Select(Function(row) row.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(cell) cell.Text).ToArray()).ToArray()
                       ' 8000 samples give 1000 ms. The 16046-byte file is 16046 / 1024 = 15.67
                       ' KB.
                       Assert.Equal({"one", CStr(File.GetLastWriteTime(Path.Combine(Folder, "one.wav"))), "WAVE file (WAV)", "1000", "15.67 KB"}, rows(0))
                       ' 745 samples at 8 kHz are 93.125 ms, listed as 93. The file is 1490 + 46 =
                       ' 1536 bytes, which is 1.50 KB.
                       Assert.Equal({"short", CStr(File.GetLastWriteTime(Path.Combine(Folder, "short.wav"))), "WAVE file (WAV)", "93", "1.50 KB"}, rows(1))
                   End Sub)
    End Sub

    <Fact>
    Public Sub DeleteAudioAndTheContextMenuDeleteTheSelectedRows()
        MakeWav(80, "a.wav", "b.wav", "c.wav", "d.wav")
        RunProgram(Sub(form)
                       AddAudio(form, "a.wav", "b.wav", "c.wav", "d.wav")
                       ' Rows a and c are selected, leaving b and d. Index 1 then selects d, which
                       ' the context menu item removes.
                       form.lvAudio.Items(0).Selected = True
                       form.lvAudio.Items(2).Selected = True
                       form.btnDelAud.PerformClick()
                       Assert.Equal({"b", "d"}, Names(form))
                       form.lvAudio.Items(1).Selected = True
                       form.DeleteToolStripMenuItem.PerformClick()
                       Assert.Equal({"b"}, Names(form))
                   End Sub)
    End Sub

    <Fact>
    Public Sub RemoveKeepsOnlyThePromptsInUse()
        MakeWav(80, "a.wav", "Arrive.wav", "b.wav", "c.wav", "TurnLeft.wav", "turnleft.wav")
        RunProgram(Sub(form)
                       AddAudio(form, "a.wav", "Arrive.wav", "b.wav", "c.wav", "TurnLeft.wav", "turnleft.wav")
                       form.btnRemove.PerformClick()
                       ' The lower-case turnleft row is dropped while TurnLeft stays, so only
                       ' exact-case names count as prompts in use.
                       Assert.Equal({"Arrive", "TurnLeft"}, Names(form))
                   End Sub)
    End Sub

    <Fact>
    Public Sub NewEmptiesTheList()
        MakeWav(80, "a.wav", "b.wav")
        RunProgram(Sub(form)
                       AddAudio(form, "a.wav", "b.wav")
                       form.NewProjectToolStripMenuItem.PerformClick()
                       Assert.Empty(form.lvAudio.Items)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ConvertCopiesTheWavFilesAndWritesTheIni()
        MakeWav(8000, "one.wav")
        MakeWav(745, "short.wav")
        MakeWav(800, "LOUD.WAV")
        Dim target = Directory.CreateDirectory(Path.Combine(Folder, "Set1")).FullName
        RunProgram(Sub(form)
                       AddAudio(form, "one.wav", "short.wav", "LOUD.WAV")
                       ' "Voice Nav Tool" is the title of the message box that follows the folder
                       ' dialog.
                       Assert.Equal("Voice Nav Tool", Save(form, form.ConvertGenerateConfigFileToolStripMenuItem, target))
                       For Each name In {"one.wav", "short.wav"}
                           Assert.Equal(File.ReadAllBytes(Path.Combine(Folder, name)), File.ReadAllBytes(Path.Combine(target, name)))
                       Next
                       ' The upper-case extension gives the row no type and no length: it is not
                       ' copied, but has its line in the INI.
                       Assert.Equal({"Set1.ini", "one.wav", "short.wav"}, Directory.GetFiles(target).Select(AddressOf Path.GetFileName).OrderBy(Function(name) name, StringComparer.Ordinal))
                       ' Each entry is the row's length plus 500 ms: 1000 + 500 = 1500 and 93 +
                       ' 500 = 593. LOUD's 500 matches a missing length plus the same 500.
                       Assert.Equal({"[AUDIO]", "one=1500", "short=593", "LOUD=500"}, File.ReadAllLines(Path.Combine(target, "Set1.ini")))
                       ' Converting again into the same folder overwrites the earlier output and goes on
                       ' to the rows after it.
                       File.Delete(Path.Combine(target, "short.wav"))
                       Assert.Equal("Voice Nav Tool", Save(form, form.ConvertGenerateConfigFileToolStripMenuItem, target))
                       ' short.wav is written again after one.wav is overwritten, so an existing
                       ' file does not stop the rows that follow it.
                       Assert.True(File.Exists(Path.Combine(target, "short.wav")))
                   End Sub)
    End Sub

    <Fact>
    Public Sub GenerateConfigFileOnlyWritesAndRewritesTheIni()
        MakeWav(8000, "one.wav")
        MakeWav(745, "short.wav")
        Dim target = Directory.CreateDirectory(Path.Combine(Folder, "Set1")).FullName
        Dim ini = Path.Combine(target, "Set1.ini")
        RunProgram(Sub(form)
                       AddAudio(form, "one.wav", "short.wav")
                       Assert.Equal("Voice Nav Tool", Save(form, form.GenerateConfigFileOnlyToolStripMenuItem, target))
                       ' Removing the first row and generating again must replace the INI's
                       ' contents rather than add to them.
                       Assert.Equal({"[AUDIO]", "one=1500", "short=593"}, File.ReadAllLines(ini))
                       form.lvAudio.Items(0).Remove()
                       Assert.Equal("Voice Nav Tool", Save(form, form.GenerateConfigFileOnlyToolStripMenuItem, target))
                       Assert.Equal({"[AUDIO]", "short=593"}, File.ReadAllLines(ini))
                       ' This mode writes only the INI and copies no audio into the target folder.
                       Assert.Equal({"Set1.ini"}, Directory.GetFiles(target).Select(AddressOf Path.GetFileName))
                   End Sub)
    End Sub

    ''' <summary>
    ''' Copies the test data's 2 s MP3 prompt (16 kHz mono) under each name; a BIN file holds
    ''' the same MP3 data.
    ''' </summary>
    Private Sub CopyMp3(ParamArray names As String())
        For Each name In names
            ' The test output folder must contain data/prompt.mp3. The same bytes are copied under
            ' a .bin name.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "prompt.mp3"), Path.Combine(Folder, name))
        Next
    End Sub

    <Fact>
    Public Sub AddAudioReadsTheLengthOfMp3AndBinFiles()
        CopyMp3("prompt.mp3", "route.bin")
        RunProgram(Sub(form)
                       AddAudio(form, "prompt.mp3", "route.bin")
                       ' Both the MP3 and the BIN file give the same MPEG data, yet the type
                       ' column follows the extension.
                       Assert.Equal({"MPEG 1 Audio, Layer 3 (MP3)", "Binary file (BIN)"}, form.lvAudio.Items.Cast(Of ListViewItem)().Select(Function(row) row.SubItems(2).Text))
                       For Each row As ListViewItem In form.lvAudio.Items
                           ' The range allows a little more than the 2000 ms prompt, since a
                           ' decoded MP3 can run slightly longer.
                           Assert.InRange(CDbl(row.SubItems(3).Text), 2000, 2100)
                       Next
                   End Sub)
    End Sub

    <Fact>
    Public Sub ConvertDecodesMp3AndBinRowsToPcmWav()
        CopyMp3("prompt.mp3", "route.bin")
        MakeWav(8000, "one.wav")
        Dim target = Directory.CreateDirectory(Path.Combine(Folder, "Set1")).FullName
        RunProgram(Sub(form)
                       AddAudio(form, "prompt.mp3", "route.bin", "one.wav")
                       Dim length = form.lvAudio.Items(0).SubItems(3).Text
                       Assert.Equal("Voice Nav Tool", Save(form, form.ConvertGenerateConfigFileToolStripMenuItem, target))
                       For Each name In {"prompt.wav", "route.wav"}
                           Using reader As New WaveFileReader(Path.Combine(target, name))
                               ' The decoded WAV keeps the source's 16 kHz mono format as 16-bit
                               ' PCM.
                               Assert.Equal(New WaveFormat(16000, 16, 1), reader.WaveFormat)
                               ' The length listed at add time must equal the decoded WAV's
                               ' duration, compared as text.
                               Assert.Equal(length, CStr(reader.TotalTime.TotalMilliseconds))
                           End Using
                       Next
                       Assert.Equal(File.ReadAllBytes(Path.Combine(Folder, "one.wav")), File.ReadAllBytes(Path.Combine(target, "one.wav")))
                       ' Decoded rows get the same 500 ms pad as WAV rows. For example, a listed
                       ' length of 2040 gives 2540.
                       Dim padded = CInt(length) + 500
                       Assert.Equal({"[AUDIO]", "prompt=" & padded, "route=" & padded, "one=1500"}, File.ReadAllLines(Path.Combine(target, "Set1.ini")))
                   End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheAboutBox()
        ' The About box is the only dialog, and it closes through its accept button.
        RunProgram(Sub(form) Assert.Equal({"About Voice Navigation Tool"}, Answer(AddressOf form.AboutToolStripMenuItem.PerformClick)))
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindowAndEndsTheProgram()
        RunProgram(Sub(form)
                       form.ExitToolStripMenuItem.PerformClick()
                       ' Exit closes and disposes the window itself, so RunProgram skips its own
                       ' Close.
                       Assert.True(form.IsDisposed)
                   End Sub)
    End Sub

End Class
