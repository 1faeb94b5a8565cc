' Collects audio files in a list view and turns them into a folder of WAV files plus an INI file
' that records each clip's length. Adding files reads each one's name, date, type label, duration
' and size into columns and keeps the full path in the item's Tag. The conversion handlers then
' walk the list and choose a decoder by the type label text that GetFileType produced, so those
' label strings must stay identical in both places. Duration is read back from the fourth column's
' text to build each INI line. The chosen output folder is saved in the application settings and
' restored on load.
Imports System.IO
Imports NAudio.Wave

Public Class frmConverter

    Private DoubleBytes As Double
    ''' <summary>
    ''' Names that btnRemove keeps; they are matched case-sensitively against the first column,
    ''' which holds the file name without its extension.
    ''' </summary>
    Private useAudio As New List(Of String)({"200", "400", "800", "1000", "200meters", "400meters", "800meters", "1000meters", "ApproachAccident", "ApproachHazard", "ApproachRedLightCam", "ApproachSpeedCam", "ApproachTraffic", "Arrive", "ExitLeft", "ExitRight", "KeepLeft", "KeepRight", "Police", "StartDrive", "StartDrive1", "StartDrive2", "StartDrive3", "StartDrive4", "StartDrive5", "StartDrive6", "StartDrive7", "StartDrive8", "StartDrive9", "Straight", "TickerPoints", "TurnLeft", "TurnRight", "uturn"})

    Private Sub SaveProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveProjectToolStripMenuItem.Click

    End Sub

    Private Sub btnAddAud_Click(sender As Object, e As EventArgs) Handles btnAddAud.Click
        Try
            If OpenFileDialog.ShowDialog() = DialogResult.OK Then
                For Each file In OpenFileDialog.FileNames
                    ' The first column later becomes both the output WAV file name and the key in
                    ' the INI file.
                    Dim lvi As ListViewItem = lvAudio.Items.Add(IO.Path.GetFileNameWithoutExtension(file))
                    lvi.SubItems.Add(IO.File.GetLastWriteTime(file))
                    Dim FileType As String = GetFileType(Path.GetExtension(file))
                    lvi.SubItems.Add(FileType)
                    ' Duration is stored as the text of a Double in milliseconds, and the INI
                    ' writers parse it back from this column.
                    lvi.SubItems.Add(GetAudioLength(file))
                    Dim FileInfo As New IO.FileInfo(file)
                    lvi.SubItems.Add(GetFileSize(FileInfo.Length))
                    ' The full source path lives in Tag, which conversion and double-click both
                    ' rely on.
                    lvi.Tag = file
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Picks a unit by byte ranges in powers of 1024 and formats to two decimals: 1536 falls in the
    ''' KB case and gives 1.50 KB, while 500 gives 500.00 bytes. The ranges leave no gap, so every
    ''' ULong value gets a string. The quotient goes into the DoubleBytes field, which no other
    ''' method here reads.
    ''' </summary>
    Private Function GetFileSize(ByVal length As ULong) As String
        Dim strByteLen As String = Nothing

        Select Case length
            Case Is >= 1099511627776 'TB
                DoubleBytes = length / 1099511627776.0
                strByteLen = FormatNumber(DoubleBytes, 2) & " TB"

            Case 1073741824 To 1099511627775 'GB
                DoubleBytes = length / 1073741824.0
                strByteLen = FormatNumber(DoubleBytes, 2) & " GB"

            Case 1048576 To 1073741823 'MB
                DoubleBytes = length / 1048576.0
                strByteLen = FormatNumber(DoubleBytes, 2) & " MB"

            Case 1024 To 1048575 'KB
                DoubleBytes = length / 1024.0
                strByteLen = FormatNumber(DoubleBytes, 2) & " KB"

            Case 0 To 1023 'bytes
                DoubleBytes = length
                strByteLen = FormatNumber(DoubleBytes, 2) & " bytes"

        End Select

        Return strByteLen
    End Function

    ''' <summary>
    ''' Maps an extension, dot included, to the label shown in the type column; any other extension
    ''' gives Nothing. The conversion handler branches on these exact strings.
    ''' </summary>
    Private Function GetFileType(ByVal extension As String) As String
        Dim fFileType As String = Nothing
        Select Case extension
            Case ".bin"
                fFileType = "Binary file (BIN)"
            Case ".mp3"
                fFileType = "MPEG 1 Audio, Layer 3 (MP3)"
            Case ".wav"
                fFileType = "WAVE file (WAV)"
        End Select
        Return fFileType
    End Function

    ''' <summary>
    ''' Keeps only items whose name appears in useAudio and removes the rest.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        Try
            ' Looping over a ToList copy lets items be removed from the real collection without
            ' breaking the enumeration.
            For Each lvi As ListViewItem In lvAudio.Items.Cast(Of ListViewItem).ToList()
                If Not useAudio.Contains(lvi.SubItems(0).Text) Then
                    lvAudio.Items.Remove(lvi)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the file with an NAudio reader chosen by extension and returns its total time in
    ''' milliseconds. Files ending in .bin are read as MP3 data. Any other extension returns 0
    ''' without opening the file. Each reader is disposed at once to release the file handle.
    ''' </summary>
    Private Function GetAudioLength(ByVal file As String) As Double
        Dim totalms As Double = 0
        Select Case Path.GetExtension(file)
            Case ".wav"
                Using reader As WaveStream = New WaveFileReader(file)
                    totalms = reader.TotalTime.TotalMilliseconds
                End Using
            Case ".mp3", ".bin"
                Using reader As WaveStream = New Mp3FileReader(file)
                    totalms = reader.TotalTime.TotalMilliseconds
                End Using
        End Select
        Return totalms
    End Function

    Private Sub NewProjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewProjectToolStripMenuItem.Click
        Try
            lvAudio.Items.Clear()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub btnDelAud_Click(sender As Object, e As EventArgs) Handles btnDelAud.Click
        Try
            For Each lvi As ListViewItem In lvAudio.SelectedItems
                lvAudio.Items.Remove(lvi)
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Decodes the MP3 frames to PCM and writes the whole stream to the WAV path; .bin sources are
    ''' converted here too.
    ''' </summary>
    Sub Mp3ToWav(mp3 As String, wav As String)
        Using reader As New Mp3FileReader(mp3)
            Using pcmStream As WaveStream = WaveFormatConversionStream.CreatePcmStream(reader)
                WaveFileWriter.CreateWaveFile(wav, pcmStream)
            End Using
        End Using
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        MsgBox(String.Format("Voice Navigation Tool{0}Version {1}{0}{2}", Environment.NewLine, My.Application.Info.Version, My.Application.Info.Copyright), MsgBoxStyle.Information, "About Voice Navigation Tool")
    End Sub

    Private Sub VisitSymeLixOfficialWebsiteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VisitSymeLixOfficialWebsiteToolStripMenuItem.Click
        ' Process.Start hands the address to the shell, which opens it in the default browser.
        Process.Start("https://www.author-site.example")
    End Sub

    Private Sub VisitJalroBexOfficialWebsiteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VisitJalroBexOfficialWebsiteToolStripMenuItem.Click
        Process.Start("http://www.company-site.example")
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Does the same removal as btnDelAud, but without the error message.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        For Each lvi As ListViewItem In lvAudio.SelectedItems
            lvAudio.Items.Remove(lvi)
        Next
    End Sub

    Private Sub lvAudio_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lvAudio.MouseDoubleClick
        For Each lvi As ListViewItem In lvAudio.SelectedItems
            ' Because Tag holds the source path, the file opens in whatever application is
            ' associated with its extension.
            Process.Start(lvi.Tag)
        Next
    End Sub

    Private Sub frmConverter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Starts the folder dialog at the last output folder saved by the conversion handlers.
        FolderBrowserDialog.SelectedPath = My.Settings.SavePath
    End Sub

    ''' <summary>
    ''' Copies or decodes every listed file into the chosen folder as WAV and then writes the INI
    ''' file.
    ''' </summary>
    Private Sub ConvertGenerateConfigFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConvertGenerateConfigFileToolStripMenuItem.Click
        Try
            If FolderBrowserDialog.ShowDialog() = DialogResult.OK Then
                ' The folder is saved before any file is processed, so it is remembered even if a
                ' later step throws.
                My.Settings.SavePath = FolderBrowserDialog.SelectedPath
                My.Settings.Save()
                For Each lvi As ListViewItem In lvAudio.Items
                    Dim AudioName As String = lvi.SubItems(0).Text
                    Dim AudioType As String = lvi.SubItems(2).Text
                    Dim TagPath As String = lvi.Tag
                    ' Two items with the same name write to the same output file, and the later
                    ' one replaces the earlier.
                    Dim SaveFile As String = String.Format("{0}\{1}.wav", FolderBrowserDialog.SelectedPath, AudioName)
                    ' An item whose label matches neither case is not written as audio but still
                    ' gets an INI line below.
                    Select Case AudioType
                        Case "Binary file (BIN)", "MPEG 1 Audio, Layer 3 (MP3)"
                            Mp3ToWav(TagPath, SaveFile)
                        Case "WAVE file (WAV)"
                            ' An existing target is overwritten, as the MP3 and BIN conversion does.
                            IO.File.Copy(TagPath, SaveFile, True)
                    End Select
                Next
                ' The INI file is named after the folder itself, so C:\Voices\Female gives
                ' C:\Voices\Female\Female.ini.
                Dim configFile As String = FolderBrowserDialog.SelectedPath & "\" & IO.Path.GetFileName(FolderBrowserDialog.SelectedPath) & ".ini"
                ' An existing INI file is left unchanged here, so lengths from an earlier run
                ' remain in it.
                If Not File.Exists(configFile) Then
                    Using sw As New StreamWriter(File.Open(configFile, FileMode.OpenOrCreate))
                        sw.WriteLine("[AUDIO]")
                        For Each lvi As ListViewItem In lvAudio.Items
                            Dim AudioName As String = lvi.SubItems(0).Text
                            Dim AudioLength As String = lvi.SubItems(3).Text
                            ' Each line is name=length. The column text is converted to a number
                            ' and 500 is added, then CInt rounds the result, so 1234.4 becomes
                            ' 1734.
                            sw.WriteLine(String.Format("{0}={1}", AudioName, CInt(AudioLength + 500)))
                        Next
                    End Using
                End If
                MsgBox("Conversion Complete.", MsgBoxStyle.Information, "Voice Nav Tool")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the INI file from the list without touching any audio, replacing any existing file.
    ''' </summary>
    Private Sub GenerateConfigFileOnlyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GenerateConfigFileOnlyToolStripMenuItem.Click
        Try
            If FolderBrowserDialog.ShowDialog() = DialogResult.OK Then
                My.Settings.SavePath = FolderBrowserDialog.SelectedPath
                My.Settings.Save()
                Dim configFile As String = FolderBrowserDialog.SelectedPath & "\" & IO.Path.GetFileName(FolderBrowserDialog.SelectedPath) & ".ini"
                If Not File.Exists(configFile) Then
                    Using sw As New StreamWriter(File.Open(configFile, FileMode.OpenOrCreate))
                        sw.WriteLine("[AUDIO]")
                        For Each lvi As ListViewItem In lvAudio.Items
                            Dim AudioName As String = lvi.SubItems(0).Text
                            Dim AudioLength As String = lvi.SubItems(3).Text
                            sw.WriteLine(String.Format("{0}={1}", AudioName, CInt(AudioLength + 500)))
                        Next
                    End Using
                Else
                    ' The file is deleted first because FileMode.OpenOrCreate does not truncate,
                    ' so a shorter new list would otherwise leave old bytes at the end.
                    File.Delete(configFile)
                    Using sw As New StreamWriter(File.Open(configFile, FileMode.OpenOrCreate))
                        sw.WriteLine("[AUDIO]")
                        For Each lvi As ListViewItem In lvAudio.Items
                            Dim AudioName As String = lvi.SubItems(0).Text
                            Dim AudioLength As String = lvi.SubItems(3).Text
                            sw.WriteLine(String.Format("{0}={1}", AudioName, CInt(AudioLength + 500)))
                        Next
                    End Using
                End If
                MsgBox("Conversion Complete.", MsgBoxStyle.Information, "Voice Nav Tool")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

End Class
