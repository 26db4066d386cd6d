' XDG_DATA_HOME is process-wide, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests the cache-folder reader sollabexADC and the main window Form1 against fake cache entries
''' built on disk. Each test gets a fresh random temp root, points XDG_DATA_HOME at it, asks
''' sollabexADC for the cache folder, then builds entries there with AddEntry. An entry is a folder
''' holding an __AssemblyInfo__.ini file. Dispose deletes the whole root, so no entries carry over
''' to the next test.
''' </summary>
Public Class sollabexADCTests
    Implements IDisposable

    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly Sollabex As New sollabexADC
    Private ReadOnly Cache As String

    Public Sub New()
        ' Mono reads the local application data folder from XDG_DATA_HOME.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Root)
        ' The variable must be set before this call so that the cache path is resolved against
        ' this test's root.
        Cache = Sollabex.GetStartCashDirectory()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
    End Sub

    ''' <summary>
    ''' CreateDirectory also makes any missing parents, including the cache folder itself. A
    ''' relative path with "/" nests the entry.
    ''' </summary>
    Private Function AddEntry(ByVal relative As String, ParamArray ByVal iniLines() As String) As String
        Dim entry As String = Path.Combine(Cache, relative)
        Directory.CreateDirectory(entry)
        File.WriteAllLines(Path.Combine(entry, "__AssemblyInfo__.ini"), iniLines)
        Return entry
    End Function

    Private Function AddEntry(ByVal relative As String) As String
        Return AddEntry(relative, "[AssemblyInfo]", "URL=http://example.com/" & relative, "MVID=mvid-" & relative,
                        "DisplayName=" & relative & ", Version=1.0.0.0, Culture=neutral, PublicKeyToken=0123abcd")
    End Function

    <Fact>
    Public Sub MainWindowListsOneRowPerEntryInColumnOrder()
        ' The form is opened before any entry exists, and it is expected to stay open with an
        ' empty list.
        Using form As New Form1
            form.Show()
            Assert.False(form.IsDisposed, "no cache folder yet")
            Assert.Equal(0, CType(form.Controls("lv"), ListView).Items.Count)
        End Using

        Dim entries() As String = {AddEntry("x/first"), AddEntry("y/second")}
        Using form As New Form1
            form.Show()
            Assert.Equal(Cache, form.Controls("lblDir").Text)
            Dim lv As ListView = CType(form.Controls("lv"), ListView)
            Assert.Equal(entries.Length, lv.Items.Count)
            For Each entry As String In entries
                ' The label keeps the leading separator, as in "/x/first". Dropping that separator
                ' gives "x/first", which is the name AddEntry put into the ini values.
                Dim label As String = entry.Substring(Cache.Length)
                Dim name As String = label.Substring(1)
                Dim row As ListViewItem = lv.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = label)
                Assert.Equal({label, name, "mvid-" & name, "http://example.com/" & name, "1.0.0.0", "neutral", "0123abcd"},
                             row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub GetCashDirectoryFindsTheEntryHoldingAFile()
        ' Null is expected while no entry exists, and still later when no entry holds the
        ' requested file.
        Assert.Null(Sollabex.GetCashDirectory("Found.dll"))
        AddEntry("a")
        Dim holder As String = AddEntry("b")
        File.WriteAllText(Path.Combine(holder, "Found.dll"), "")
        Assert.Equal(holder, Sollabex.GetCashDirectory("Found.dll"))
        Assert.Null(Sollabex.GetCashDirectory("Missing.dll"))
    End Sub

    <Fact>
    Public Sub GetCachedAssemblyInfoSplitsTheDisplayName()
        Dim info As sollabexADC.CachedAssemblyInfo = Sollabex.GetCachedAssemblyInfo(AddEntry("full"))
        Assert.Equal({"full", "1.0.0.0", "neutral", "0123abcd", "http://example.com/full", "mvid-full"},
                     {info.DisplayName, info.Version, info.Culture, info.PublicKeyToken, info.URL, info.MVID})

        ' A bare DisplayName with no comma parts leaves the version and token null. URL is null
        ' because the ini has no URL line.
        info = Sollabex.GetCachedAssemblyInfo(AddEntry("plain", "[AssemblyInfo]", "DisplayName=Plain"))
        Assert.Equal("Plain", info.DisplayName)
        Assert.Null(info.Version)
        Assert.Null(info.PublicKeyToken)
        Assert.Null(info.URL)
    End Sub

    <Fact>
    Public Sub DeleteRemovesOneEntryOrTheWholeCache()
        Dim kept As String = AddEntry("kept")
        Dim gone As String = AddEntry("gone")
        Sollabex.DeleteCachedAssembly(Sollabex.GetCachedAssemblyInfo(gone))
        Assert.False(Directory.Exists(gone))
        Assert.True(Directory.Exists(kept))

        Sollabex.DeleteCache()
        Assert.False(Directory.Exists(Cache))
    End Sub

    <Fact>
    Public Sub GetCashDirectoriesWalksDepthFirstBelowEntries()
        ' The folder "none" has no ini, and b and d are nested inside other entries. Four results
        ' means "none" is skipped, and each child must come right after its parent.
        Dim a As String = AddEntry("none/a"), b As String = AddEntry("none/a/b")
        Dim c As String = AddEntry("none/c"), d As String = AddEntry("none/c/d")
        Dim found As New List(Of String)(Sollabex.GetCashDirectories(Cache))
        Assert.Equal(4, found.Count)
        Assert.Equal(found.IndexOf(a) + 1, found.IndexOf(b))
        Assert.Equal(found.IndexOf(c) + 1, found.IndexOf(d))

        ' A missing start folder is expected to throw rather than return nothing.
        Assert.Throws(Of DirectoryNotFoundException)(Function() Sollabex.GetCashDirectories(Path.Combine(Root, "missing")))
    End Sub
End Class
