' Lets the user pick an App-V package (.appv), lists the files it contains in a sortable ListView,
' and extracts selected entries to a chosen folder. Loading at start-up (given one command-line
' argument), the browse button and the reload button all call LoadFiles. LoadFiles asks XDIconXT
' for one row per packaged file and fills the list and the size labels. Extraction reads each
' selected row's name, compressed size and offset back from its subitems, so it depends on the
' column order LoadFiles writes. Operations are timed with DateTime.Now, and some append lines to
' a log file in the temp folder.
Imports System.IO
Imports XDIconXt.XDIconXT

Public Class AppVPackBrowse
    ''' <summary>
    ''' Last clicked column. Its header text carries a two-character "&gt; " or "&lt; " prefix,
    ''' which ColumnClick strips before marking the new column.
    ''' </summary>
    Dim m_SortingColumn As ColumnHeader
    ''' <summary>
    ''' Rows from getfilelist. LoadFiles reads indices 0 to 5 of each row, so every inner list must
    ''' hold at least six strings.
    ''' </summary>
    Dim filelist As List(Of List(Of String))
    Dim strfolder = My.Computer.FileSystem.SpecialDirectories.Temp
    ''' <summary>
    ''' Log path in the user's temp folder, which Logit appends to.
    ''' </summary>
    Dim strlogfile = strfolder & "\AppV5B.log"
    ''' <summary>
    ''' Set from the command line or by LoadFiles from the text box. ExtractFiles declares its own
    ''' local copy from the text box instead.
    ''' </summary>
    Dim sourcefile As String = ""
    Private Sub AppVPackBrowse_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Only exactly one argument is taken as a package path. With none or several, the form
        ' opens with an empty list.
        If My.Application.CommandLineArgs.Count = 1 Then
            sourcefile = My.Application.CommandLineArgs.Item(0)
            TextBox_SourceFile.Text = sourcefile

            ' now enumerate
            Dim startTime As DateTime, EndTime As DateTime
            Dim ts As TimeSpan

            ' Exceptions from LoadFiles are shown in a message so the form still opens. The timing
            ' below is computed either way.
            Try
                startTime = DateTime.Now
                LoadFiles()
                EndTime = DateTime.Now
            Catch ex As Exception
                EndTime = DateTime.Now
                MsgBox("Could not read the App-V package: " & ex.Message, MsgBoxStyle.Exclamation)
            End Try
            Logit("Completed File enumeration")
            ts = EndTime - startTime
            Label_enumtime.Text = (ts.TotalMilliseconds / 1000).ToString("0.000000")

        End If
    End Sub
    ''' <summary>
    ''' Opens the file in append mode for every message and closes it again, so each call adds one
    ''' timestamped line, and the file is created on first use.
    ''' </summary>
    Sub Logit(msg As String)

        Dim fs As New System.IO.FileStream(strlogfile, IO.FileMode.Append, IO.FileAccess.Write)
        Dim sw As New System.IO.StreamWriter(fs)

        sw.Write("Date/Time: " + DateTime.Now.ToString + " --- " + msg + vbCrLf)
        sw.Close()
        fs.Close()

    End Sub
    ''' <summary>
    ''' Returns Nothing on every path, and callers ignore the result. Validation failures show a
    ''' message and return before the list is cleared, so the previous listing stays visible.
    ''' </summary>
    Function LoadFiles()
        Dim filecount As Integer, filesize As Long

        If TextBox_SourceFile.Text.Length < 9 Then
            MsgBox("Please enter the path or URL to an App-V package.", MsgBoxStyle.Information)
            Return (Nothing)
        End If
        ' Only the trailing letters are checked, and LCase makes the check case-insensitive, so
        ' "Package.APPV" passes.
        If LCase(TextBox_SourceFile.Text).EndsWith("appv") = False Then
            MsgBox("You can only browse for '.appv' files.", MsgBoxStyle.Information)
            Return (Nothing)
        End If
        sourcefile = TextBox_SourceFile.Text
        ListView_PackageFiles.Items.Clear()
        Dim filename As String
        Dim icn4ext As Integer
        Dim rowdata As List(Of String)
        ' browse package
        Dim packagereader As New XDIconXT.XDIconXT

        ' Exceptions from the reader propagate to the callers' Try blocks after the list has
        ' already been cleared, which leaves it empty.
        filelist = packagereader.getfilelist(sourcefile)

        filecount = 0
        icn4ext = 0
        filename = ""
        For Each rowdata In filelist
            ' Names are lowercased for display, and ExtractFiles later passes this lowercased text
            ' back to the reader as the file name.
            filename = LCase(rowdata(0))
            icn4ext = selicon(filename)
            Dim itm As ListViewItem = New ListViewItem(filename, icn4ext)
            ' Row indices 1 to 5 become columns 1 to 5. ExtractFiles relies on column 3 holding
            ' the compressed size and column 5 the offset.
            itm.SubItems.Add(rowdata(1))
            itm.SubItems.Add(rowdata(2))
            itm.SubItems.Add(rowdata(3))
            itm.SubItems.Add(rowdata(4))
            itm.SubItems.Add(rowdata(5))
            ListView_PackageFiles.Items.Add(itm)
            filecount = filecount + 1
        Next

        Label_totfiles.Text = filecount.ToString
        ' The shown size is getsrcfilesize plus 98.
        filesize = packagereader.getsrcfilesize(sourcefile) + 98
        Label_packsize.Text = filesize.ToString

        Dim packsizekb As Double
        ' Example: 2,097,152 bytes gives 2048 KB and 2.00 MB. The KB label is rounded to a whole
        ' number.
        packsizekb = filesize / 1024
        Label_packsizeKB.Text = packsizekb.ToString("0")
        Dim packsizeMB As Double
        packsizeMB = packsizekb / 1024
        Label_packsizeMB.Text = packsizeMB.ToString("0.00")

        Return (Nothing)
    End Function

    Private Sub ListView_PackageFiles_ColumnClick(ByVal sender As Object, _
         ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
Handles ListView_PackageFiles.ColumnClick

        ' Get the new sorting column.
        Dim new_sorting_column As ColumnHeader = _
            ListView_PackageFiles.Columns(e.Column)

        ' Figure out the new sorting order.
        Dim sort_order As System.Windows.Forms.SortOrder
        ' On the first click ever there is no previous header prefix to strip.
        If m_SortingColumn Is Nothing Then
            ' New column. Sort ascending.
            sort_order = Windows.Forms.SortOrder.Ascending
        Else
            ' See if this is the same column.
            If new_sorting_column.Equals(m_SortingColumn) Then
                ' Same column. Switch the sort order.
                If m_SortingColumn.Text.StartsWith("> ") Then
                    ' A "> " prefix means the column is currently ascending, so a repeat click
                    ' flips it to descending. A "< " prefix flips it back to ascending.
                    sort_order = Windows.Forms.SortOrder.Descending
                Else
                    sort_order = Windows.Forms.SortOrder.Ascending
                End If
            Else
                ' New column. Sort ascending.
                sort_order = Windows.Forms.SortOrder.Ascending
            End If

            ' Remove the old sort indicator.
            m_SortingColumn.Text = _
                m_SortingColumn.Text.Substring(2)
        End If

        ' Display the new sort order.
        m_SortingColumn = new_sorting_column
        ' The prefix written here is what the next click on the same column reads to decide the
        ' toggle.
        If sort_order = Windows.Forms.SortOrder.Ascending Then
            m_SortingColumn.Text = "> " & m_SortingColumn.Text
        Else
            m_SortingColumn.Text = "< " & m_SortingColumn.Text
        End If

        ' Create a comparer.
        ListView_PackageFiles.ListViewItemSorter = New _
            ListViewComparer(e.Column, sort_order)

        ' Sort.
        ListView_PackageFiles.Sort()

    End Sub

    ''' <summary>
    ''' Browse picks a file and loads it. Unlike Load and Reload, it writes no log lines.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '' browse for file(s)
        Dim filepath As String = ""
        Dim startTime As DateTime, EndTime As DateTime
        Dim ts As TimeSpan


        Dim filepicker As New OpenFileDialog
        filepicker.Filter = "App-V | *.appv"
        filepicker.DefaultExt = "appv"
        ' filepath is still empty here, so the dialog opens with no file name filled in.
        filepicker.FileName = filepath
        Dim resultpicker As DialogResult = filepicker.ShowDialog()
        If resultpicker = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        Else
            filepath = filepicker.FileName
            ' An empty name keeps the old text box value, which LoadFiles then uses.
            If filepath.Length > 0 Then
                TextBox_SourceFile.Text = filepath
            End If
            Me.Cursor = Cursors.WaitCursor

            ' Same timing pattern as Load. An exception still records EndTime, so the label is
            ' updated either way.
            Try
                startTime = DateTime.Now
                LoadFiles()
                EndTime = DateTime.Now
            Catch ex As Exception
                EndTime = DateTime.Now
                MsgBox("Could not read the App-V package: " & ex.Message, MsgBoxStyle.Exclamation)
            End Try

            ts = EndTime - startTime
            Label_enumtime.Text = (ts.TotalMilliseconds / 1000).ToString("0.000000")
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Reload re-reads whatever path is currently in the text box, so a path typed by hand is
    ''' loaded too.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' reload
        Me.Cursor = Cursors.WaitCursor
        Logit("Started File enumeration")
        Dim startTime As DateTime, EndTime As DateTime
        Dim ts As TimeSpan

        Try
            startTime = DateTime.Now
            LoadFiles()
            EndTime = DateTime.Now
        Catch ex As Exception
            EndTime = DateTime.Now
            MsgBox("Could not read the App-V package: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
        Logit("Completed File enumeration")
        ts = EndTime - startTime
        Label_enumtime.Text = (ts.TotalMilliseconds / 1000).ToString("0.000000")
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' extract file(s)
        Me.Cursor = Cursors.WaitCursor
        ExtractFiles()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Button3_Click has already set the wait cursor, so every early exit resets it before
    ''' returning.
    ''' </summary>
    Function ExtractFiles()
        '' extract file(s)
        Dim extractdir As String
        Dim i As Integer
        Dim startTime As DateTime, EndTime As DateTime
        Dim ts As TimeSpan

        Dim sourcefile As String = TextBox_SourceFile.Text
        ' This length check is 7 characters, while LoadFiles requires 9.
        If sourcefile.Length < 7 Then
            MsgBox("Please enter the path or URL to an App-V package.", MsgBoxStyle.Information)
            Me.Cursor = Cursors.Default
            Exit Function
        End If
        If ListView_PackageFiles.SelectedItems.Count = 0 Then
            MsgBox("Please select a file to extract.", MsgBoxStyle.Information)
            Me.Cursor = Cursors.Default
            Exit Function
        End If

        Dim folderpicker As New FolderBrowserDialog()
        folderpicker.Description = "Extract to folder"
        Dim resultpicker As DialogResult = folderpicker.ShowDialog()
        If resultpicker = Windows.Forms.DialogResult.Cancel Then
            Me.Cursor = Cursors.Default
            Exit Function
        Else
            extractdir = folderpicker.SelectedPath
            ' extract
            Dim extractortn As String = "False"

            i = 0
            Dim totfilecount As Integer = 0

            startTime = DateTime.Now
            ' Walks all items but only acts on selected ones, creating a new reader for each.
            For Each item As ListViewItem In ListView_PackageFiles.Items
                If item.Selected = True Then
                    totfilecount = totfilecount + 1
                    Dim compressedsize As Long
                    Dim packagereader As New XDIconXT.XDIconXT
                    Dim offset As Long
                    Dim filename As String = item.SubItems(0).Text
                    ' Converts the cell text to Long implicitly. Non-numeric text throws here,
                    ' outside the Try blocks below, and ends the whole extraction.
                    compressedsize = item.SubItems(3).Text
                    offset = item.SubItems(5).Text
                    extractortn = "False"
                    ' The throttle checkbox chooses GetFile1460; otherwise xtractfileoffset is
                    ' used. Both receive the same arguments.
                    If CheckBox_Throttle.Checked = True Then
                        ' Exceptions are swallowed, so extractortn stays "False" and the file
                        ' counts as failed.
                        Try
                            extractortn = packagereader.GetFile1460(sourcefile, filename, offset, compressedsize, extractdir)
                        Catch ex As Exception
                            ' ignore it
                        End Try
                    Else
                        Try
                            extractortn = packagereader.xtractfileoffset(sourcefile, filename, offset, compressedsize, extractdir)
                        Catch ex As Exception
                            ' ignore
                        End Try
                    End If
                    ' Only the exact string "True" counts as a success.
                    If extractortn = "True" Then
                        i = i + 1
                    End If
                End If

            Next
            EndTime = DateTime.Now
            Logit("Completed File enumeration")
            ts = EndTime - startTime
            Label_extracttime.Text = (ts.TotalMilliseconds / 1000).ToString("0.000000")

            Me.Cursor = Cursors.Default
            ' Example: with three files selected and one reader call throwing, the message reads
            ' "2 of 3 files extracted successfully."
            MsgBox(i & " of " & totfilecount & " files extracted successfully.")

        End If

    End Function

    Private Sub ListView_PackageFiles_MouseUp(sender As Object, e As MouseEventArgs) Handles ListView_PackageFiles.MouseUp
        ' The menu opens only on a right-click while something is selected, placed at the mouse
        ' position relative to the list.
        If e.Button = Windows.Forms.MouseButtons.Right AndAlso ListView_PackageFiles.SelectedItems.Count > 0 Then
            ' show the selected file(s) to extract
            Dim pos As New Point(e.X, e.Y)
            ContextMenuStrip_RClick.Show(ListView_PackageFiles, pos)
        End If
    End Sub

    Private Sub ExtractFilesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExtractFilesToolStripMenuItem.Click
        ' extract selected file(s)
        ExtractFiles()
    End Sub
    ''' <summary>
    ''' Returns an ImageList1 index. Text after the last dot is the extension. A name with no dot is
    ''' compared whole. Unknown extensions get 15. Indices 12–14 are the button images.
    ''' </summary>
    Function selicon(fname As String) As Integer
        ' InStrRev returns 0 when there is no dot, so Mid starts at 1 and keeps the whole name.
        ' "readme" gives "readme" and then 15, while "a.b.DLL" gives "dll" and then 1.
        Dim ext As String = LCase(Mid(fname, InStrRev(fname, ".") + 1))
        '---looking for file type to select icon
        Select Case ext
            Case "dll"
                selicon = 1
            Case "exe"
                selicon = 2
            Case "com"
                selicon = 2
            Case "rtf"
                selicon = 3
            Case "wpd"
                selicon = 3
            Case "wri"
                selicon = 3
            Case "mp3"
                selicon = 5
            Case "wav"
                selicon = 5
            Case "bmp"
                selicon = 9
            Case "jpeg"
                selicon = 9
            Case "gif"
                selicon = 9
            Case "png"
                selicon = 9
            Case "ico"
                selicon = 9
            Case "img"
                selicon = 9
            Case "fon"
                selicon = 8
            Case "otf"
                selicon = 8
            Case "xml"
                selicon = 7
            Case "htm"
                selicon = 6
            Case "html"
                selicon = 6
            Case "txt"
                selicon = 4
            Case "inf"
                selicon = 4
            Case "log"
                selicon = 4
            Case "config"
                selicon = 4
            Case "ppd"
                selicon = 17
            Case "ps"
                selicon = 17
            Case "dat"
                selicon = 19
            Case "msi"
                selicon = 16
            Case "cer"
                selicon = 18
            Case "der"
                selicon = 18
            Case "pfx"
                selicon = 18
            Case "pfx"
                selicon = 20
            Case "hlp"
                selicon = 20
            Case "chm"
                selicon = 20
            Case Else
                selicon = 15
        End Select
    End Function

End Class
