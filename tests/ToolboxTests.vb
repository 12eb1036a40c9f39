Imports CyreRel.TB.FileSystem.modFileSystem
Imports CyreRel.TB.String.modString

''' <summary>
''' The public calls of the toolbox modules and helper classes.
''' </summary>
Public Class ToolboxTests

    <Fact>
    Public Sub ZipFileAddsTheFilesAndUnZipExtractsThemBesideTheArchive()
        ' Three separate folders hold the source files, the archive with the files it extracts,
        ' and the data home whose trash takes the replaced archive.
        Dim Sources As IO.DirectoryInfo = Kiosk.NewFolder
        Dim Target As IO.DirectoryInfo = Kiosk.NewFolder
        Dim Trash As IO.DirectoryInfo = Kiosk.NewFolder
        IO.File.WriteAllText(IO.Path.Combine(Sources.FullName, "a.txt"), "alpha")
        IO.File.WriteAllText(IO.Path.Combine(Sources.FullName, "b.txt"), "beta")
        Dim Zip As New IO.FileInfo(IO.Path.Combine(Target.FullName, "photos.zip"))
        Dim Files As New List(Of IO.FileInfo) From {New IO.FileInfo(IO.Path.Combine(Sources.FullName, "a.txt")), New IO.FileInfo(IO.Path.Combine(Sources.FullName, "b.txt"))}
        ' With XDG_DATA_HOME set to Trash, the trash folder is Trash/Trash/files there, as in the
        ' freedesktop trash layout. The later check expects exactly one file in it: the first
        ' archive, moved aside when the second ZipFile call writes over the same path.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Trash.FullName)
        Try
            ' The first archive holds only a.txt. The second call passes a new FileInfo for the
            ' same path, so its state is taken after the first archive exists.
            ZipFile(Files.GetRange(0, 1), Zip)
            ZipFile(Files, New IO.FileInfo(Zip.FullName))
        Finally
            ' Reset in Finally, so no later test inherits the redirected data home even when
            ' ZipFile throws.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Nothing)
        End Try
        Assert.Single(Trash.GetDirectories("Trash")(0).GetDirectories("files")(0).GetFiles)
        Using Archive As IO.Compression.ZipArchive = IO.Compression.ZipFile.OpenRead(Zip.FullName)
            ' Names are sorted before comparing, so entry order in the archive does not matter.
            ' Exactly two names show that the second archive replaced the first rather than adding
            ' to it.
            Assert.Equal({"a.txt", "b.txt"}, Archive.Entries.Select(Function(e) e.FullName).OrderBy(Function(n) n).ToArray)
        End Using

        ' Both UnZip calls extract into the archive's own folder. The test expects the archive's
        ' content afterwards with either flag: the changed a.txt comes back as "alpha" and the
        ' deleted b.txt as "beta".
        IO.File.WriteAllText(IO.Path.Combine(Target.FullName, "a.txt"), "changed")
        Assert.True(UnZip(Zip, False))
        Assert.Equal("alpha", IO.File.ReadAllText(IO.Path.Combine(Target.FullName, "a.txt")))
        IO.File.Delete(IO.Path.Combine(Target.FullName, "b.txt"))
        Assert.True(UnZip(Zip, True))
        Assert.Equal("beta", IO.File.ReadAllText(IO.Path.Combine(Target.FullName, "b.txt")))
    End Sub

    <Fact>
    Public Sub FileCallsReadWriteHashAndNameFiles()
        Dim Dir As IO.DirectoryInfo = Kiosk.NewFolder
        Dim Photo As New IO.FileInfo(IO.Path.Combine(Dir.FullName, "photo.jpg"))
        ' Three bytes, one of them above 127, so byte-exact reading and hashing are checked rather
        ' than text handling.
        IO.File.WriteAllBytes(Photo.FullName, {1, 2, 250})

        ' Runs on the UI thread. The shortcut is written as photo.jpg.lnk beside the photo, as
        ' text with an Exec= line for the target and a Path= line for the program folder. A
        ' Nothing file makes the call return False.
        UiThread.Run(Sub() Assert.True(CreateShortCutFile(Photo, Nothing, ShortCutEnum.SameDirectory)))
        Dim Link As String = IO.File.ReadAllText(Photo.FullName & ".lnk")
        Assert.Contains("Exec=" & Photo.FullName, Link)
        Assert.Contains("Path=" & CyreRel.TB.SystemMain.modSystem.AppPath(), Link)
        Assert.False(CreateShortCutFile(Nothing, Nothing, ShortCutEnum.SameDirectory))

        ' None of x, y or z exists yet, so CreateDirectories has to make all three levels.
        Dim Deep As New IO.DirectoryInfo(IO.Path.Combine(Dir.FullName, "x", "y", "z"))
        Assert.True(CreateDirectories(Deep))
        Assert.True(IO.Directory.Exists(Deep.FullName))

        ' The file overload and the byte overload give the same digest, 16 bytes long as every MD5
        ' digest is. "kiosk" is pure ASCII, so its bytes are the same under ISO-8859-1 and any
        ' ASCII-compatible default. The last check shows the hash is case-sensitive.
        Assert.Equal(GetMD5Hash(Photo), GetMD5Hash(New Byte() {1, 2, 250}))
        Assert.Equal(16, GetMD5Hash(Photo).Length)
        Assert.Equal(GetMD5Hash("kiosk"), GetMD5Hash("kiosk", System.Text.Encoding.GetEncoding("iso-8859-1")))
        Assert.NotEqual(GetMD5Hash("kiosk"), GetMD5Hash("Kiosk"))
        ' Another reader of the file lets it be read, though not written.
        Using Reader As New IO.FileStream(Photo.FullName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            Assert.Equal(New Byte() {1, 2, 250}, LoadFileAsByteArray(Photo.FullName))
        End Using

        Dim Text As String = IO.Path.Combine(Dir.FullName, "note.txt")
        ' A missing file reads as "" rather than failing.
        Assert.Equal("", LoadStringFromFile(Text))
        ' "Grüße" holds non-ASCII letters, so the round trip shows that saving and loading agree
        ' on one encoding. An empty path makes SaveFile return False.
        Assert.True(SaveFile(Text, "Grüße"))
        Assert.Equal("Grüße", LoadStringFromFile(Text))
        Assert.False(SaveFile("", "lost"))
        ' Data is typed Object, so the Object overload of SaveFile is chosen at compile time. A
        ' byte array passed that way is written as its raw bytes.
        Dim Data As Object = New Byte() {7, 8, 9}
        Assert.True(SaveFile(IO.Path.Combine(Dir.FullName, "data.bin"), Data))
        Assert.Equal(New Byte() {7, 8, 9}, IO.File.ReadAllBytes(IO.Path.Combine(Dir.FullName, "data.bin")))
        ' The longer list is saved first and the shorter one over it. Position equal to Length
        ' after deserializing shows the file was truncated, with no tail left from the earlier
        ' save.
        Dim Longer As Object = New List(Of String) From {"a", "b", "an entry longer than the next save"}
        Assert.True(SaveFile2(IO.Path.Combine(Dir.FullName, "list.bin"), Longer))
        Dim Serialized As Object = New List(Of String) From {"a", "b"}
        Assert.True(SaveFile2(IO.Path.Combine(Dir.FullName, "list.bin"), Serialized))
        Using fs As New IO.FileStream(IO.Path.Combine(Dir.FullName, "list.bin"), IO.FileMode.Open)
            Assert.Equal({"a", "b"}, CType(New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(fs), List(Of String)))
            Assert.Equal(fs.Length, fs.Position)
        End Using
        ' Saving Nothing returns True and removes the file instead of writing an empty one.
        Assert.True(SaveFile2(IO.Path.Combine(Dir.FullName, "list.bin"), Nothing))
        Assert.False(IO.File.Exists(IO.Path.Combine(Dir.FullName, "list.bin")))

        ' FileInUse is False for a free file, True while another stream holds it with
        ' FileShare.None, and also True for a file that does not exist.
        Assert.False(FileInUse(Text))
        Using Open As New IO.FileStream(Text, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
            Assert.True(FileInUse(Text))
        End Using
        Assert.True(FileInUse(IO.Path.Combine(Dir.FullName, "missing.txt")))

        ' A bare name gets ".ini" and the folder prepended. With the extension argument "ini",
        ' "Main.INI" keeps its own upper-case extension rather than getting a second one.
        Assert.Equal(IO.Path.Combine(Dir.FullName, "settings.ini"), ConvertToFileName("settings", Dir.FullName))
        Assert.Equal(IO.Path.Combine(Dir.FullName, "Main.INI"), ConvertToFileName("Main.INI", Dir.FullName, "ini"))
        ' The serial of the root drive "/" is expected to be 0 here.
        Assert.Equal(0, GetDriveSerial("/"))
    End Sub

    <Fact>
    Public Sub SystemCallsGivePathsAndSetTheAutoStartEntry()
        ' AppPath is BaseDirectory with its trailing "/" trimmed and "\" appended; for example
        ' "/opt/kiosk/" becomes "/opt/kiosk\".
        Assert.EndsWith("\", CyreRel.TB.SystemMain.modSystem.DocumentPath())
        Assert.Contains(Application.ProductName, CyreRel.TB.SystemMain.modSystem.DocumentPath())
        Assert.Equal(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "\", CyreRel.TB.SystemMain.modSystem.AppPath())

        ' CreateSubKey opens or creates the Run key, so it exists before SetAutoStartApplication
        ' writes to it. The value is named after ProductName and ends with the quoted program path
        ' plus " /autorun=1".
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run").Close()
        CyreRel.TB.SystemMain.modSystem.SetAutoStartApplication(True)
        Assert.True(CyreRel.TB.SystemMain.modSystem.GetAutoStartApplication())
        Assert.EndsWith(""" /autorun=1", CStr(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue(Application.ProductName)))
        CyreRel.TB.SystemMain.modSystem.SetAutoStartApplication(False)
        Assert.False(CyreRel.TB.SystemMain.modSystem.GetAutoStartApplication())
    End Sub

    <Fact>
    Public Sub StringCallsEncodeSplitSearchAndConvert()
        ' With 1 as the second argument, "A" encodes to "P" and decodes back. Encoding with 0 and
        ' decoding that with 2 gives the same text as encoding with 1.
        Assert.Equal("P", TB_Encode("A", 1))
        Assert.Equal("A", TB_Decode("P", 1))
        Assert.Equal(TB_Encode("kiosk", 1), TB_Decode(TB_Encode("kiosk", 0), 2))
        Assert.Equal("kiosk", TB_Decode(TB_Encode("kiosk", 2), 2))
        ' With 2, two encodings of the same text differ, yet each decodes back to "kiosk". With 3
        ' the result is "".
        Assert.NotEqual(TB_Encode("kiosk", 2), TB_Encode("kiosk", 2))
        Assert.Equal("", TB_Encode("kiosk", 3))
        ' Through UTF-8 "Grüße" round-trips. With the default encoding each of ü and ß comes back
        ' as one "?".
        Assert.Equal("Grüße", FromBase64String(ToBase64String("Grüße", System.Text.Encoding.UTF8), System.Text.Encoding.UTF8))
        Assert.Equal("Gr??e", FromBase64String(ToBase64String("Grüße")))

        ' Start is passed ByRef. For "a[bc]d", "[" is at 1, so the content "bc" starts at 2, and
        ' Start is left there. Without delimiters the result is "" and Start becomes -1.
        Dim Start As Integer = 0
        Assert.Equal("bc", ExtractStringFromString("a[bc]d", Start, "[", "]"))
        Assert.Equal(2, Start)
        Start = 0
        Assert.Equal("", ExtractStringFromString("abc", Start, "[", "]"))
        Assert.Equal(-1, Start)
        Start = 0
        ' The first "[" and the next "]" enclose nothing, so the result is "" and not "]b".
        Assert.Equal("", ExtractStringFromString("a[]b]", Start, "[", "]"))
        ' From index 1 "aa" fits at 1. From index 2 only one character is left, so the result is
        ' -1.
        Assert.Equal(1, IndexOf("aaa", "aa", 1))
        Assert.Equal(-1, IndexOf("aaa", "aa", 2))
        ' Any character of ",;" splits, and the index is zero-based: "a" is 0, "b" is 1, "c" is 2.
        ' An index past the last part gives "".
        Assert.Equal("c", SplitString(",;", "a,b;c", 2))
        Assert.Equal("", SplitString("a;b", 5))
        ' The space and "!" are dropped while the dot stays.
        Assert.Equal("myphoto.jpg", TrimToChars("my photo!.jpg"))
        ' "a1!" counts as alpha although it holds a digit and "!", while "1a" does not, so the
        ' leading character decides these two cases.
        Assert.True(IsAlpha("a1!"))
        Assert.False(IsAlpha("1a"))
        ' Qualified because Microsoft.VisualBasic has its own IsNumeric. This one counts "ab1" as
        ' numeric and Nothing as not.
        Assert.True(CyreRel.TB.String.modString.IsNumeric("ab1"))
        Assert.False(CyreRel.TB.String.modString.IsNumeric(Nothing))
        Assert.Equal("ababab", StringDub(3, "ab"))
        Assert.Equal("", StringDub(0, "ab"))
        ' The result for "hund" keeps a trailing space, and "" stays "".
        Assert.Equal("Hund ", FirstLetterUpperCase("hund"))
        Assert.Equal("", FirstLetterUpperCase(""))
        ' The Integer comes back boxed as Object and compares equal to 42.
        Assert.Equal(42, ConvertFromString(GetType(Integer), "42"))
    End Sub

    <Fact>
    Public Sub LanguageIsSavedLoadedAgainAndFindsItsFlag()
        Dim Dir As IO.DirectoryInfo = Kiosk.NewFolder
        ' An empty de_flag.png is enough for GetFlagPath("de") to find it.
        IO.File.WriteAllBytes(IO.Path.Combine(Dir.FullName, "de_flag.png"), {})
        Dim Lang As New CyreRel.clsLanguage With {.LanguageDirectory = Dir.FullName}
        Dim Changes As New List(Of Boolean)
        AddHandler Lang.OnLanguageChange, Sub(c) Changes.Add(c)
        ' The ".lan" given when selecting is dropped from SelectedLanguage. A word that is not set
        ' yet reads as "???".
        Lang.SelectedLanguage = "Test.lan"
        Assert.Equal("Test", Lang.SelectedLanguage)
        Assert.Equal("???", Lang.GetWord("Save"))
        Lang.SetWord("Save", "Speichern")
        ' Values with a line break and a ";" check that saving and loading keep both intact.
        Lang.SetWord("Two", "eins" & vbCrLf & "zwei")
        Lang.SetWord("Semi", "a;b")
        Lang.SaveLanguage()
        ' GetLanguages lists bare file names, and with True full paths.
        Assert.Equal({"Test.lan"}, Lang.GetLanguages.ToArray)
        Assert.Equal(IO.Path.Combine(Dir.FullName, "Test.lan"), Lang.GetLanguages(True)(0))

        Dim Again As New CyreRel.clsLanguage With {.LanguageDirectory = Dir.FullName}
        ' The file is held open with FileShare.Read, and the name is given in lower case; the
        ' words must still load.
        Using Reader As New IO.FileStream(Lang.GetLanguages(True)(0), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            Again.SelectedLanguage = "test"
        End Using
        Assert.Equal("Speichern", Again.GetWord("Save"))
        Assert.Equal("eins" & vbCrLf & "zwei", Again.GetWord("Two"))
        Assert.Equal("a;b", Again.GetWord("Semi"))
        Assert.Equal("Fallback", Again.GetWord("Missing", "Fallback"))
        Lang.SelectedLanguage = "Test"
        ' Only Lang has the handler. Its first selection raises True, and selecting "Test" again
        ' while it is already selected raises False.
        Assert.Equal({True, False}, Changes.ToArray)
        Assert.Equal(IO.Path.Combine(Dir.FullName, "de_flag.png"), Lang.GetFlagPath("de"))
        Assert.Equal("", Lang.GetFlagPath("fr"))
    End Sub

    <Fact>
    Public Sub WindowsControlShowsTheUpdateInfoAndWritesItBack()
        Dim Dir As IO.DirectoryInfo = Kiosk.NewFolder
        ' ReadClassFromFile gets CyreRel.exe and FileRenamer.exe from the test folder, fills Info
        ' and adds labels such as lbl_ModuleInfo_FileName to Panel.
        Dim Main As New IO.FileInfo(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CyreRel.exe"))
        Dim Control As New CyreRel.clsWindowsControl
        Dim Info As New CyreRel.clsUpdateInfo
        Dim Panel As Control = New Panel
        Control.ReadClassFromFile(Main, New IO.FileInfo(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FileRenamer.exe")), Info, Panel)
        Assert.Equal("1.0.0", Info.SoftwareInfo.ProductVersion.ToString)
        Assert.Equal(Environment.MachineName, Info.ComputerInfo.FileName)
        Assert.Equal("NO BROWSER; SOFTWARE", Info.WebInfo.Browser)
        Assert.NotNull(Panel.Controls("lbl_ModuleInfo_FileName"))
        ' With False, Info's values go into text boxes named txt_<group>_<field>. With True, the
        ' boxes' text is read back into Info.
        Control.CreateFormElements(False, 0, Info, Panel)
        Assert.Equal(Info.ModuleInfo.FileName, Panel.Controls("txt_ModuleInfo_FileName").Text)
        Panel.Controls("txt_DeviceInfo_Name").Text = "Camera"
        ' "2.5.1 Build" is read into the Version field as 2.5.1, with the trailing word dropped.
        Panel.Controls("txt_DeviceInfo_Version").Text = "2.5.1 Build"
        Control.CreateFormElements(True, 0, Info, Panel)
        Assert.Equal("Camera", Info.DeviceInfo.Name)
        Assert.Equal(New Version(2, 5, 1), Info.DeviceInfo.Version)
        ' A fresh record's Version field that is still Nothing takes its text as a Version too.
        Dim Fresh As New CyreRel.clsUpdateInfo
        Dim FreshPanel As Control = New Panel
        Control.CreateFormElements(False, 0, Fresh, FreshPanel)
        FreshPanel.Controls("txt_ModuleInfo_AssemblyVersion").Text = "3.1"
        Control.CreateFormElements(True, 0, Fresh, FreshPanel)
        Assert.Equal(New Version(3, 1), Fresh.ModuleInfo.AssemblyVersion)

        ' The dictionary keys are "<group>_<field>", the same names the form elements use after
        ' their prefix.
        Dim Values As Dictionary(Of String, Object) = Control.CreateDictionaryOfClass(Info)
        Assert.Equal("Camera", Values("DeviceInfo_Name"))
        Assert.Equal("NO BROWSER; SOFTWARE", Values("WebInfo_Browser"))

        Dim Tool As New IO.FileInfo(IO.Path.Combine(Dir.FullName, "Tool.exe"))
        ' The history of Tool.exe goes to Tool.log beside it, although Tool.exe itself does not
        ' exist. An exe without a log gives "".
        Control.SetHistoryToFile(Tool, "fixed the shutter")
        Assert.True(IO.File.Exists(IO.Path.Combine(Dir.FullName, "Tool.log")))
        Assert.Equal("fixed the shutter", Control.GetHistoryForFile(Tool))
        Assert.Equal("", Control.GetHistoryForFile(New IO.FileInfo(IO.Path.Combine(Dir.FullName, "Other.exe"))))
    End Sub
End Class
