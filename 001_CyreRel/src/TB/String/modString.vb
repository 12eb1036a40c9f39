' Gathers string helpers for type conversion, splitting, counted searches, simple character tests,
' extracting a substring, Base64, filtering to allowed characters and a two-stage text scrambling.
' TB_Encode and TB_Decode pick their stages by OptionFlag. One stage is a fixed shift of each
' character code. The other is Rijndael encryption through EncodeToMD5 and DecodeFromMD5, which
' derive the key from the same passphrase and store the IV at the front of the Base64 data.
Imports System.Text
Imports System.Text.RegularExpressions
Namespace TB.String
Module modString
    ''' <summary>
    ''' Relies on the TypeDescriptor converter for T, so any type with a converter that accepts
    ''' strings works; the caller must cast the Object result.
    ''' </summary>
    Public Function ConvertFromString(ByVal T As Type, ByVal Value As String) As Object
        Dim Conv As System.ComponentModel.TypeConverter
        Conv = System.ComponentModel.TypeDescriptor.GetConverter(T)
        Return Conv.ConvertFromString(Value)
    End Function

    ''' <summary>
    ''' Every character of SplitCharacter is a separator, so "a,b;c" with ",;" and Index 2 gives
    ''' "c"; an Index past the last part gives an empty string.
    ''' </summary>
    Public Function SplitString(ByVal SplitCharacter As String, ByVal BaseString As String, ByVal Index As Integer) As String
        Dim SP() As String

        SP = BaseString.Split(SplitCharacter.ToCharArray)
        If SP.Length - 1 < Index Then
            Return ""
        Else
            Return SP(Index)
        End If
    End Function
    ''' <summary>
    ''' Same as the overload above, with ';' as the only separator.
    ''' </summary>
    Public Function SplitString(ByVal BaseString As String, ByVal Index As Integer) As String
        Dim SP() As String

        SP = BaseString.Split(";".ToCharArray)
        If SP.Length - 1 < Index Then
            Return ""
        Else
            Return SP(Index)
        End If
    End Function

    ''' <summary>
    ''' Returns the position of match number IgnoreFoundCount + 1, or -1 if there are fewer matches,
    ''' so 0 gives the first match. The search restarts one character past each hit, so overlapping
    ''' matches count: "aa" in "aaa" is found at 0 and then at 1.
    ''' </summary>
    Public Function IndexOf(ByVal MainString As String, ByVal SearchForString As String, ByVal IgnoreFoundCount As Integer) As Integer
        Dim index As Integer = -1
        Dim foundCount As Integer = 0
        Dim startIndex As Integer = 0

        Do
            index = MainString.IndexOf(SearchForString, startIndex)
            If index < 0 Then
                Exit Do
            Else
                foundCount += 1
                If foundCount > IgnoreFoundCount Then
                    Exit Do
                End If
            End If
            startIndex = index + 1
        Loop

        Return index
    End Function

    ''' <summary>
    ''' Tests only the first character, and only against ASCII letters: "a1" is True, while "1a" and
    ''' "" are False.
    ''' </summary>
    Public Function IsAlpha(ByVal InString As String) As Boolean
        If InString Is Nothing Then
            Return False
        Else
            If Regex.IsMatch(InString, "^[a-zA-Z]") = False Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' True when at least one digit appears anywhere, so "ab3" is True; the whole string need not
    ''' be digits.
    ''' </summary>
    Public Function IsNumeric(ByVal InString As String) As Boolean
        If InString Is Nothing Then
            Return False
        Else
            If Regex.IsMatch(InString, "\d+") = False Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the text between StartString and EndString, searching from StartIndex; if EndString
    ''' is not found, the text runs to the end of BaseString. StartIndex is ByRef and is set to
    ''' where the extracted text begins, or to -1 when StartString is missing. For example, "a[bc]d"
    ''' with "[" and "]" from 0 gives "bc" and StartIndex 2.
    ''' </summary>
    Public Function ExtractStringFromString(ByVal BaseString As String, ByRef StartIndex As Integer, ByVal StartString As String, ByVal EndString As String) As String
        Dim FoundStart As Integer
        Dim FoundEnd As Integer
        Dim Result As String = ""

        If StartIndex < 0 Then
            Return Result
        End If

        If StartIndex > BaseString.Length Then
            Return Result
        End If
        FoundStart = BaseString.IndexOf(StartString, StartIndex)
        If FoundStart < StartIndex Then
            StartIndex = FoundStart
            Return Result
        End If
        ' The search for EndString begins right after StartString, so an EndString that follows at
        ' once gives an empty result.
        FoundEnd = FoundStart + StartString.Length

        ' The clamp keeps the next IndexOf start inside the string when StartString ends at the
        ' last character.
        If FoundEnd > BaseString.Length - 1 Then
            FoundEnd = BaseString.Length - 1
        End If
        FoundEnd = BaseString.IndexOf(EndString, FoundEnd)

        If FoundEnd < FoundStart Then
            FoundEnd = BaseString.Length
            If FoundEnd <= FoundStart Then
                Return Result
            End If
        End If
        FoundStart = FoundStart + StartString.Length
        If FoundEnd < FoundStart Then
            StartIndex = -1
            Return Result
        End If
        Result = BaseString.Substring(FoundStart, FoundEnd - FoundStart)
        StartIndex = FoundStart
        Return Result

    End Function

    ''' <summary>
    ''' A Count of zero or less leaves the result empty.
    ''' </summary>
    Public Function StringDub(ByVal Count As Integer, ByVal BaseString As String) As String
        Dim Result As String = ""
        For i As Integer = 1 To Count
            Result &= BaseString
        Next
        Return Result
    End Function
    ''' <summary>
    ''' Nothing or an empty word returns an empty string. Any other result ends with an extra space.
    ''' </summary>
    Public Function FirstLetterUpperCase(ByVal Word As String) As String
        If String.IsNullOrEmpty(Word) Then
            Return ""
        Else
            Return String.Format("{0}{1} ", Word.Chars(0).ToString.ToUpper, Word.Substring(1))
        End If
    End Function

    ''' <summary>
    ''' ASCII cannot hold characters above 127, so those characters do not survive the round trip.
    ''' </summary>
    Public Function ToBase64String(ByVal ReadableWord As String) As String
        Return Convert.ToBase64String(System.Text.Encoding.ASCII.GetBytes(ReadableWord))
    End Function
    Public Function ToBase64String(ByVal ReadableWord As String, ByVal enc As System.Text.Encoding) As String
        Return Convert.ToBase64String(enc.GetBytes(ReadableWord))
    End Function
    Public Function FromBase64String(ByVal Base64Word As String) As String
        Return System.Text.Encoding.ASCII.GetString(Convert.FromBase64String(Base64Word))
    End Function
    Public Function FromBase64String(ByVal Base64Word As String, ByVal enc As System.Text.Encoding) As String
        Return enc.GetString(Convert.FromBase64String(Base64Word))
    End Function

    ''' <summary>
    ''' With OptionFlag 0, each character code is shifted down by 15 and the result is then
    ''' decrypted. Flag 1 only shifts, flag 2 only decrypts Wort, and any other value returns an
    ''' empty string. For the shift, code 80 becomes 65, and code 10 becomes -5, which wraps to 250.
    ''' </summary>
    Public Function TB_Decode(ByVal Wort As String, Optional ByVal OptionFlag As Integer = 0) As String
        Dim Result As String = ""
        Dim cW, cResult As Char
        Dim i, cHex As Integer

        If OptionFlag = 0 Or OptionFlag = 1 Then
            For i = 1 To Wort.Length()
                cW = Mid(Wort, i, 1).ToCharArray()(0)
                cHex = Asc(cW)

                cHex = cHex - 15
                If cHex < 1 Then cHex = cHex + 255
                cResult = Chr(cHex)
                Result += cResult
            Next
        End If

        If OptionFlag = 0 Or OptionFlag = 2 Then
            If OptionFlag = 2 Then Result = Wort
            Result = DecodeFromMD5(Result)
        End If

        Return Result
    End Function

    ''' <summary>
    ''' The key is the MD5 of the passphrase's UTF-8 bytes, 16 bytes long. A fresh IV is written
    ''' ahead of the ciphertext so that DecodeFromMD5 can read it back. Because the IV changes, the
    ''' same input gives different Base64 output each time.
    ''' </summary>
    Private Function EncodeToMD5(ByVal Wort As String) As String
        Dim passPhrase As String = "YOUR_PASSPHRASE"        ' can be any string
        Dim aes As New System.Security.Cryptography.RijndaelManaged
        Dim hash As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim key() As Byte
        Dim iv() As Byte
        Dim data() As Byte
        Dim ms As System.IO.MemoryStream
        Dim cs As System.Security.Cryptography.CryptoStream
        Dim tempdata() As Byte

        key = hash.ComputeHash(Encoding.UTF8.GetBytes(passPhrase))
        hash.Clear()
        aes.Key = key
        aes.GenerateIV()
        iv = aes.IV

        ms = New System.IO.MemoryStream
        ms.Write(iv, 0, iv.Length)

        cs = New System.Security.Cryptography.CryptoStream(ms, aes.CreateEncryptor, Security.Cryptography.CryptoStreamMode.Write)
        tempdata = Encoding.UTF8.GetBytes(Wort)
        cs.Write(tempdata, 0, tempdata.Length)
        cs.FlushFinalBlock()

        data = ms.ToArray
        EncodeToMD5 = Convert.ToBase64String(data)
        cs.Close()
        aes.Clear()
    End Function

    ''' <summary>
    ''' Reverses EncodeToMD5: the first 16 bytes are taken as the IV, and the rest are decrypted
    ''' with the same derived key.
    ''' </summary>
    Private Function DecodeFromMD5(ByVal Wort As String) As String
        Dim passPhrase As String = "YOUR_PASSPHRASE"        ' can be any string
        Dim aes As New System.Security.Cryptography.RijndaelManaged
        Dim hash As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim key() As Byte
        Dim iv() As Byte
        Dim data() As Byte
        Dim inputdata() As Byte
        Dim ms As System.IO.MemoryStream
        Dim cs As System.Security.Cryptography.CryptoStream
        Dim iLength As Integer
        Dim ivLength As Integer = 16

        key = hash.ComputeHash(Encoding.UTF8.GetBytes(passPhrase))
        hash.Clear()

        inputdata = Convert.FromBase64String(Wort)
        ms = New System.IO.MemoryStream(inputdata)
        iv = New Byte(ivLength - 1) {}
        ms.Read(iv, 0, ivLength)

        aes.IV = iv
        aes.Key = key
        cs = New System.Security.Cryptography.CryptoStream(ms, aes.CreateDecryptor, Security.Cryptography.CryptoStreamMode.Read)
        ' The buffer is sized from the ciphertext length, and iLength trims it to the bytes
        ' actually decrypted.
        data = New Byte(ms.Length - ivLength) {}
        iLength = cs.Read(data, 0, data.Length)
        DecodeFromMD5 = Encoding.UTF8.GetString(data, 0, iLength)
        cs.Close()
        aes.Clear()
    End Function

    ''' <summary>
    ''' Keeps only ASCII letters, digits, '.', '-' and '_', so "my file(1).txt" becomes
    ''' "myfile1.txt".
    ''' </summary>
    Public Function TrimToChars(ByVal OriginalText As String) As String
        Dim GoodChars As String

        GoodChars = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789.-_"
        Return TrimToChars(OriginalText, GoodChars.ToCharArray)
    End Function
    ''' <summary>
    ''' Each character is kept, in order, when it occurs in GoodChars, and every other character is
    ''' dropped.
    ''' </summary>
    Public Function TrimToChars(ByVal OriginalText As String, ByVal GoodChars() As Char) As String
        Dim i As Integer
        Dim TrimText As String = ""

        For i = 1 To OriginalText.Length
            If InStr(New String(GoodChars), Mid(OriginalText, i, 1)) > 0 Then
                TrimText &= Mid(OriginalText, i, 1)
            End If
        Next

        Return TrimText
    End Function

    ''' <summary>
    ''' Chooses stages by flag like TB_Decode. Flag 1 shifts each code up by 15 and wraps past 255,
    ''' flag 2 only encrypts, and flag 0 shifts and then encrypts. For example, code 65 gives 80,
    ''' and code 250 gives 265, which wraps to 10.
    ''' </summary>
    Public Function TB_Encode(ByVal Wort As String, Optional ByVal OptionFlag As Integer = 0) As String
        Dim Result As String = ""
        Dim cW, cResult As Char
        Dim i, cHex As Integer

        If OptionFlag = 0 Or OptionFlag = 1 Then
            For i = 1 To Wort.Length()
                cW = Mid(Wort, i, 1).ToCharArray()(0)
                cHex = Asc(cW)

                cHex = cHex + 15
                If cHex > 255 Then cHex = cHex - 255
                cResult = Chr(cHex)
                Result += cResult
            Next
        End If

        If OptionFlag = 0 Or OptionFlag = 2 Then
            If OptionFlag = 2 Then Result = Wort
            Result = EncodeToMD5(Result)
        End If
        Return Result
    End Function
End Module
End Namespace
