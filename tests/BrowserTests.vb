''' <summary>
''' Drives the browser window as a user does, on the packages and the nginx that tests/run sets up.
''' </summary>
Public Class BrowserTests
    ''' <summary>
    ''' The same file is read from disk here and, in the URL and extraction tests, from DataUrl, so
    ''' the folder and the nginx site must hold the same bytes for those comparisons to pass.
    ''' </summary>
    Private Shared ReadOnly Package As String = Path.Combine(DataFolder, "sample.appv")

    ''' <summary>
    ''' Gives one string array per list item, in display order, holding the text of every subitem,
    ''' so a single equality check covers both the contents and the order of the listing.
    ''' </summary>
    Private Shared Function Rows(form As AppVPackBrowse) As List(Of String())
        Return form.ListView_PackageFiles.Items.Cast(Of ListViewItem).Select(
            Function(item) item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(cell) cell.Text).ToArray).ToList
    End Function

    ''' <summary>
    ''' Types a source and clicks Button2, as a user does; any message box this raises is closed and
    ''' recorded by the answerer that Drive runs, so the call does not block.
    ''' </summary>
    Private Shared Sub Load(form As AppVPackBrowse, source As String)
        form.TextBox_SourceFile.Text = source
        form.Button2.PerformClick()
    End Sub

    <Fact>
    Sub StartOpensTheWindowListingThePackageGivenAsItsArgument()
        ' The child process gets TMPDIR pointed at this folder, so its AppV5B.log lands here;
        ' deleting the log first keeps an old "Completed" line from ending the wait early.
        Dim temp As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, "start")).FullName
        Dim log As String = Path.Combine(temp, "AppV5B.log")
        File.Delete(log)
        Dim start As New Diagnostics.ProcessStartInfo("mono", $"""{GetType(AppVPackBrowse).Assembly.Location}"" ""{Package}""") With {.UseShellExecute = False}
        start.EnvironmentVariables("TMPDIR") = temp
        Using program As Diagnostics.Process = Diagnostics.Process.Start(start)
            Try
                Dim waited = Diagnostics.Stopwatch.StartNew
                ' Polls every 200 ms for up to 60 seconds; the assertion after the loop reports a
                ' timeout as a failure.
                Do Until (File.Exists(log) AndAlso File.ReadAllText(log).Contains("Completed File enumeration")) OrElse waited.Elapsed.TotalSeconds > 60
                    Threading.Thread.Sleep(200)
                Loop
                Assert.Contains("Completed File enumeration", File.ReadAllText(log))
                ' The window must still be open after listing, and Kill in Finally stops the
                ' process even when an assertion throws.
                Assert.False(program.HasExited)
            Finally
                program.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Sub HeaderClicksSortAscendingThenDescendingByValue()
        Drive(Sub(form)
                  Load(form, Package)
                  ' Calls the protected OnColumnClick through reflection, which raises ColumnClick
                  ' the way a header click would.
                  Dim click = Sub(column As Integer) GetType(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance).
                                  Invoke(form.ListView_PackageFiles, {New ColumnClickEventArgs(column)})
                  Dim sizes = Function() Rows(form).Select(Function(row) row(2)).ToArray
                  click(2)
                  Assert.Equal("> Size", form.FFileSize.Text)
                  ' Ascending by value, because ListViewComparer compares Long values when both
                  ' texts parse; as text the order would be 10, 4893, 5005, 65.
                  Assert.Equal({"10", "65", "4893", "5005"}, sizes())
                  click(2)
                  Assert.Equal("< Size", form.FFileSize.Text)
                  Assert.Equal({"5005", "4893", "65", "10"}, sizes())
                  ' Clicking another column clears the arrow from the Size caption and puts it on
                  ' Name.
                  click(0)
                  Assert.Equal("Size", form.FFileSize.Text)
                  Assert.Equal("> Name", form.FName.Text)
              End Sub)
    End Sub

    <Fact>
    Sub ListsAPackageChosenInTheFileDialog()
        Drive(Sub(form)
                  ' Button1 opens the file dialog; Drive's answerer writes Package into the name
                  ' box and presses Open.
                  form.Button1.PerformClick()
                  Assert.Equal(Package, form.TextBox_SourceFile.Text)
                  Assert.Equal({
                      New String() {"app.exe", "Root/VFS/ProgramFilesX86/Tool/app.exe", "5005", "5005", "3EA4A771", "2612"},
                      New String() {"appxmanifest.xml", "AppxManifest.xml", "65", "65", "E3C6F92C", "0"},
                      New String() {"lib.dll", "Root/VFS/ProgramFilesX86/Tool/lib.dll", "10", "10", "AA280A1A", "7732"},
                      New String() {"readme.txt", "Root/readme.txt", "4893", "2360", "C3485709", "159"}}, Rows(form))
                  ' The expected image index for each row, in list order, which depends on each
                  ' file's type.
                  Assert.Equal({2, 7, 1, 4}, form.ListView_PackageFiles.Items.Cast(Of ListViewItem).Select(Function(item) item.ImageIndex))
                  Dim length As Long = New FileInfo(Package).Length
                  Assert.Equal("4", form.Label_totfiles.Text)
                  Assert.Equal(length.ToString, form.Label_packsize.Text)
                  ' The size in KB is rounded to a whole number, and in MB to two decimals.
                  Assert.Equal((length / 1024).ToString("0"), form.Label_packsizeKB.Text)
                  Assert.Equal((length / 1024 / 1024).ToString("0.00"), form.Label_packsizeMB.Text)
                  Assert.Matches("^\d+\.\d{6}$", form.Label_enumtime.Text)
              End Sub, file:=Package)
    End Sub

    <Fact>
    Sub ListsTheSamePackageFromItsUrl()
        Drive(Sub(form)
                  Load(form, Package)
                  Dim fromPath = Rows(form)
                  Dim size As String = form.Label_packsize.Text
                  Load(form, DataUrl & "sample.appv")
                  ' Reading by HTTP ranges must give the same rows and the same package size as
                  ' reading from disk.
                  Assert.Equal(fromPath, Rows(form))
                  Assert.Equal(size, form.Label_packsize.Text)
                  Assert.EndsWith("--- Completed File enumeration", File.ReadAllLines(Path.Combine(Path.GetTempPath, "AppV5B.log")).Last)
              End Sub)
    End Sub

    <Theory>
    <InlineData(False, False), InlineData(False, True), InlineData(True, False), InlineData(True, True)>
    Sub ExtractsTheSelectedFilesWithTheirOriginalBytes(fromUrl As Boolean, throttle As Boolean)
        ' Each of the four cases gets its own folder, so a pass cannot rest on files that another
        ' case wrote.
        Dim folder As String = Path.Combine(Path.GetTempPath, $"extract-{fromUrl}-{throttle}")
        Directory.CreateDirectory(folder)
        Dim messages = Drive(Sub(form)
                                 Load(form, If(fromUrl, DataUrl & "sample.appv", Package))
                                 form.CheckBox_Throttle.Checked = throttle
                                 For Each item As ListViewItem In form.ListView_PackageFiles.Items
                                     item.Selected = True
                                 Next
                                 form.Button3.PerformClick()
                                 Assert.Matches("^\d+\.\d{6}$", form.Label_extracttime.Text)
                             End Sub, folder:=folder)
        ' Drive returns every message shown, so exactly one message means no other error appeared.
        Assert.Equal({"4 of 4 files extracted successfully."}, messages)
        For Each original In Directory.GetFiles(Path.Combine(DataFolder, "pkg"), "*", SearchOption.AllDirectories)
            ' Extracted files are named in lower case, so each original is matched by its
            ' lowercased name.
            Assert.Equal(File.ReadAllBytes(original), File.ReadAllBytes(Path.Combine(folder, Path.GetFileName(original).ToLower)))
        Next
    End Sub

    <Fact>
    Sub ChecksShowTheirMessageAndListOrExtractNothing()
        Dim broken As String = Path.Combine(DataFolder, "broken.appv")
        Dim messages = Drive(Sub(form)
                                 ' Each step yields one message, in order, checked against the
                                 ' list after Drive returns: bad source, wrong extension, bad
                                 ' source again, two read failures, then no selection.
                                 Load(form, "a.appv")
                                 Load(form, Path.Combine(DataFolder, "sample.zip"))
                                 form.TextBox_SourceFile.Text = "a.appv"
                                 form.Button3.PerformClick()
                                 ' Not a package, typed or chosen: the form shows the failure, lists nothing and times the try.
                                 Load(form, broken)
                                 Assert.Empty(form.ListView_PackageFiles.Items)
                                 Assert.Matches("^\d+\.\d{6}$", form.Label_enumtime.Text)
                                 ' Choosing the broken package through the dialog must fail in the
                                 ' same way as typing it.
                                 form.Button1.PerformClick()
                                 Assert.Matches("^\d+\.\d{6}$", form.Label_enumtime.Text)
                                 Load(form, Package)
                                 form.Button3.PerformClick()
                             End Sub, file:=broken)
        ' The form's prefix followed by the InvalidDataException text that CentralDirectory throws
        ' when the last 98 bytes lack the Zip64 end record.
        Dim failure As String = "Could not read the App-V package: No Zip64 end record: " & broken
        Assert.Equal({"Please enter the path or URL to an App-V package.", "You can only browse for '.appv' files.",
                      "Please enter the path or URL to an App-V package.", failure, failure, "Please select a file to extract."}, messages)
    End Sub
End Class
