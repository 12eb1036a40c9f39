' Loads and saves UI text for a chosen language from semicolon-separated, UTF-16 ".lan" files in
' one language directory and serves it by key. Setting SelectedLanguage finds the matching file,
' rebuilds the dictionary through SetWord and raises OnLanguageChange. GetWord reads that
' dictionary, and SaveLanguage writes it back in a form SetWord can read again. The directory
' defaults to a "language" folder under the current directory and can be changed before a language
' is selected.
Imports System.IO
Imports System.Text

Public Class clsLanguage
    Private _LanguageName As String
    Private _KeyNotFoundString As String
    Private _LanguageDirectory As String
    ''' <summary>
    ''' Holds key to text for the loaded language; it is replaced on each load, and a key appears at
    ''' most once.
    ''' </summary>
    Private diWords As New Dictionary(Of String, String)

    Public Event OnLanguageChange(HasChanged As Boolean)

    Public Property LanguageDirectory As String
        Get
            Return _LanguageDirectory
        End Get
        Set(value As String)
            _LanguageDirectory = value
        End Set
    End Property

    Public Property KeyNotFoundString As String
        Get
            Return _KeyNotFoundString
        End Get
        Set(value As String)
            _KeyNotFoundString = value
        End Set
    End Property

    Public Function GetWord(ByVal Key As String) As String
        If diWords Is Nothing Then Return ""

        If Not diWords.ContainsKey(Key) Then
            Return _KeyNotFoundString
        Else
            Return diWords(Key)
        End If

    End Function

    Public Function GetWord(ByVal Key As String, ByVal NotFoundValue As String) As String
        Dim Word As String = GetWord(Key)

        ' A stored text equal to KeyNotFoundString is also treated as missing here.
        If Word = _KeyNotFoundString Then
            Return NotFoundValue
        Else
            Return Word
        End If
    End Function

    Public Property SelectedLanguage As String
        Get
            Return _LanguageName
        End Get

        Set(value As String)
            ' A name such as "English.lan" is stored as "English", so both spellings select the
            ' same language.
            If value.EndsWith(".lan") = True Then
                value = value.Substring(0, value.Length - ".lan".Length)
            End If

            Dim HasChanged As Boolean

            If _LanguageName <> value Then HasChanged = True

            _LanguageName = value
            ' The file is reloaded even when the name is unchanged, and the event fires either way
            ' with HasChanged telling which case it was.
            SetLanguage(_LanguageName)

            RaiseEvent OnLanguageChange(HasChanged)
        End Set
    End Property

    Public Function GetLanguages(Optional ByVal FullPath As Boolean = False) As List(Of String)
        Dim ret As New List(Of String)
        Dim di As New DirectoryInfo(_LanguageDirectory)

        If di.Exists = True Then
            For Each fi As FileInfo In di.GetFiles("*.lan")
                If FullPath = True Then
                    ret.Add(fi.FullName)
                Else
                    ret.Add(fi.Name)
                End If
            Next
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Returns the first PNG in the directory whose name starts with the given text, so "de"
    ''' matches "de.png" but also "default.png", and "" matches any PNG.
    ''' </summary>
    Public Function GetFlagPath(ByVal LanguageShortIndex As String) As String
        Dim di As New DirectoryInfo(_LanguageDirectory)

        If Not di.Exists Then Return ""
        For Each fi As FileInfo In di.GetFiles("*.png")
            If Left(fi.Name, LanguageShortIndex.Length) = LanguageShortIndex Then
                Return fi.FullName
            End If
        Next

        Return ""
    End Function

    Private Sub SetLanguage(ByVal LanguageName As String)
        ' The name is matched case-insensitively against the end of each file name, so "english"
        ' finds "English.lan"; the first matching file wins.
        If Right(LanguageName, 4) <> ".lan" Then
            LanguageName = LanguageName + ".lan"
        End If

        Dim ar As List(Of String) = GetLanguages()
        Dim idx As Integer = -1
        Dim i As Integer
        For i = 0 To ar.Count - 1
            If ar(i).ToLower.EndsWith(LanguageName.ToLower) = True Then
                idx = i
                Exit For
            End If
        Next

        ' The full-path list has the same order as the name list, so the index found above (i
        ' equals idx after Exit For) picks the same file.
        ar = GetLanguages(True) 'get Filelist with Path: real index search

        InitializeDictionary()

        ' With no matching file the dictionary stays empty, so every GetWord returns
        ' KeyNotFoundString.
        If idx < 0 Then
        Else
            Dim fiLanguage As New FileInfo(ar(i))

            If fiLanguage.Exists = False Then Exit Sub

            Dim fStream As New FileStream(fiLanguage.FullName, FileMode.Open, FileAccess.Read)
            Dim sReader As New StreamReader(fStream, Encoding.Unicode)
            Dim LineIn As String = ""
            Dim Cnt As Integer

            Do
                LineIn = sReader.ReadLine

                If LineIn Is Nothing Then Exit Do

                ' Cnt counts semicolons: ";btnOk;OK;" gives 3, so Nr is "", Key "btnOk", Txt "OK"
                ' and Comment "". Field 0 and field 3 are read but not used.
                Cnt = LineIn.Split(";"c).Length - 1

                Dim Nr As String = ""
                Dim Key As String = ""
                Dim Txt As String = ""
                Dim Comment As String = ""

                Try
                    If Cnt >= 0 Then
                        Nr = Split(LineIn, ";")(0)
                    End If
                    If Cnt >= 1 Then
                        Key = Split(LineIn, ";")(1)
                    End If
                    If Cnt >= 2 Then
                        Txt = Split(LineIn, ";")(2)
                    End If
                    If Cnt >= 3 Then
                        Comment = Split(LineIn, ";")(3)
                    End If


                Catch ex As Exception
                    Key = ""
                    Txt = ""
                End Try

                ' Lines with no key (no semicolon, or an empty second field) are skipped by
                ' SetWord, and a repeated key keeps its last text.
                SetWord(Key, Txt)
            Loop

            sReader.Close()
            fStream.Close()

        End If
    End Sub

    Public Sub SaveLanguage()
        Dim fi As New FileInfo(IO.Path.Combine(_LanguageDirectory, _LanguageName & ".lan"))
        Dim fs As New FileStream(fi.FullName, FileMode.Create)
        Dim sr As New StreamWriter(fs, Encoding.Unicode)

        Dim Txt As String
        For Each row As KeyValuePair(Of String, String) In diWords
            Txt = row.Value
            ' Each entry must stay on one line in its own field, and SetWord turns "<newline>" back
            ' into CRLF and "<semicolon>" back into ";".
            Txt = Replace(Txt, vbCrLf, "<newline>")
            Txt = Replace(Txt, ";", "<semicolon>")

            ' The empty first field keeps the key in field 1 and the text in field 2 when
            ' SetLanguage reads the file back.
            sr.WriteLine(";" & row.Key & ";" & Txt & ";")
        Next


        ' FileMode.Create above has already overwritten any earlier file; closing the writer
        ' flushes the text.
        sr.Close()
    End Sub

    Private Sub InitializeDictionary()
        diWords.Clear()

        diWords = New Dictionary(Of String, String)

    End Sub

    ''' <summary>
    ''' Keys of length zero are ignored, and an existing key is replaced rather than rejected.
    ''' </summary>
    Public Sub SetWord(ByVal Key As String, ByVal Wort As String)
        If diWords Is Nothing Then InitializeDictionary()

        If Key.Length > 0 Then
            If diWords.ContainsKey(Key) Then
                diWords.Remove(Key)
            End If

            Wort = Replace(Wort, "<newline>", vbCrLf)
            Wort = Replace(Wort, "<semicolon>", ";")

            diWords.Add(Key, Wort)
        End If
    End Sub

    Public Sub New()
        KeyNotFoundString = "???"
        _LanguageDirectory = Environment.CurrentDirectory

        ' With "C:\app" as the current directory this gives "C:\app\language".
        If _LanguageDirectory.EndsWith("\") = False Then _LanguageDirectory = _LanguageDirectory + "\"

        _LanguageDirectory = _LanguageDirectory + "language"
    End Sub
End Class
