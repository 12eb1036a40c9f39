Imports System.Web.UI

Public Class clsUpdateFunctions
   Inherits Page
   Public Function PrettyPrint(ByVal Wort As String) As String
      ' Prettyprinter
      If String.IsNullOrEmpty(Wort) = True Then
         Return ""
      Else
         Return Wort
      End If
   End Function
   Public Function PrettyPrint(ByVal Ver As System.Version) As String
      ' Prettyprinter
      If Ver Is Nothing Then
         Return New Version(0, 0, 0, 0).ToString
      Else
         Return Ver.ToString
      End If
   End Function
   Public Function PrettyPrint(ByVal Obj As Object) As String
      ' Prettyprinter
      If Obj Is Nothing Then
         Return ""
      Else
         Return Obj.ToString
      End If
   End Function

   ''' <summary>
   ''' Device-style input needs a V, a dot and a comma. Other text, such as "1.2.3 beta", is reduced
   ''' to "1.2.3". Text the constructor rejects, such as "1,2", gives 0.0.0.0.
   ''' </summary>
   Public Function VersionParser(ByVal VersionString As String) As System.Version
      'V7.02UMF,6044
      Dim rVersion As New Version(0, 0, 0, 0)
      If String.IsNullOrEmpty(VersionString) = True Then
         Return rVersion
      ElseIf VersionString.Contains("V") AndAlso
         VersionString.Contains(".") AndAlso
         VersionString.Contains(",") Then
         Return DeviceVersionToSystemVersionParser(VersionString)
      End If
      Try
         VersionString = RemoveLetters(VersionString)
         rVersion = New Version(VersionString)
      Catch ex As Exception
      End Try
      Return rVersion
   End Function

   Private Function DeviceVersionToSystemVersionParser(ByVal DeviceVersion As String) As System.Version
      Dim Nr1, Nr2, Nr3, Nr4 As Integer
      Dim Pos1, Pos2 As Integer
      Dim rVersion As New Version(0, 0, 0, 0)
      Dim Tmp As String

      If IsNumeric(DeviceVersion.Replace(".", "")) = True Then Return VersionParser(DeviceVersion)
      ' The added space marks the end of the third number when no earlier space exists.
      ' "V7.02UMF,6044" splits into "7", "02UMF" and "6044" and becomes 7.2.6044.0, so the leading
      ' zero of 02 is lost. A comma placed before the dot makes Substring throw, which yields
      ' 0.0.0.0.
      DeviceVersion &= " "
      If DeviceVersion.StartsWith("V") = False Then Return rVersion

      Try
         ' Nr1 
         Pos1 = "V".Length
         Pos2 = DeviceVersion.IndexOf(".")
         Tmp = DeviceVersion.Substring(Pos1, Pos2 - Pos1)
         Nr1 = myVal(RemoveLetters(Tmp))

         'Nr2 
         Pos1 = Pos2 + ".".Length
         Pos2 = DeviceVersion.IndexOf(",")
         Tmp = DeviceVersion.Substring(Pos1, Pos2 - Pos1)
         Nr2 = myVal(RemoveLetters(Tmp))

         'Nr3
         Pos1 = Pos2 + ",".Length
         Pos2 = DeviceVersion.IndexOf(" ")
         Tmp = DeviceVersion.Substring(Pos1, Pos2 - Pos1)
         Nr3 = myVal(RemoveLetters(Tmp))

         Nr4 = 0

         rVersion = New Version(Nr1, Nr2, Nr3, Nr4)
      Catch ex As Exception
      End Try

      Return rVersion
   End Function
   Private Function DecimalPoint() As String
      Dim Value As Single = 1.1
      Return Value.ToString.Substring(1, 1)
   End Function
   Private Function RemoveLetters(ByVal Wort As String) As String
      Dim Charset As String = "0123456789.,-+"
      Dim I As Integer
      I = 0
      Do Until I > Wort.Length - 1
         If Charset.Contains(Wort.Substring(I, 1)) = False Then
            Wort = Wort.Substring(0, I) & Wort.Substring(I + 1)
            I -= 1
         End If
         I += 1
      Loop
      Return Wort
   End Function
   Private Function myVal(ByVal Wort As String) As Single
      Try
         If Wort Is Nothing Then
            Return 0
         ElseIf Wort.Length = 0 Then
            Return 0
         End If
         ' DecimalPoint formats 1.1 in the current culture and returns its second character.
         ' Mapping both separators to it lets "1.5" and "1,5" both convert to 1.5. Empty or
         ' unconvertible text gives 0.
         Wort = Wort.Replace(".", DecimalPoint)
         Wort = Wort.Replace(",", DecimalPoint)
         Return Convert.ToSingle(Wort)
      Catch ex As Exception
         Return 0
      End Try
   End Function
End Class
