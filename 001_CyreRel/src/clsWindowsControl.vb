' Builds a WinForms editor for a clsUpdateInfo by reflection and fills that object from files, the
' computer and web lookups. CreateFormElements walks each public field of the update object, then
' each public field of the object held there. For every pair it adds a label and a textbox, named
' after both fields, placed down the shared ObjectTop cursor. Later passes find those textboxes by
' name and either fill them from the class or parse them back into it. ReadClassFromFile runs the
' collectors first and then builds the form in read mode.
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms

Public Class clsWindowsControl

   ''' <summary>
   ''' Vertical layout cursor in pixels. Each row advances it by the textbox height, and each
   ''' top-level field adds 10 more.
   ''' </summary>
   Public Property ObjectTop() As Integer
   Private cFunctions As New clsUpdateFunctions

   Public Sub New()
   End Sub

   Public Sub CreateFormElements(ByVal WriteDataFromTextBoxToClass As Boolean,
                                 ByVal NewObjectTop As Integer,
                                 ByVal myUpdateInfo As clsUpdateInfo,
                                 ByRef BaseControl As Control)
      Dim fiMain As FieldInfo
      Dim fiChilds() As FieldInfo
      Dim fiChild As FieldInfo

      ObjectTop = NewObjectTop
      ' Every top-level field must hold an object, because that object's runtime type supplies the
      ' child fields.
      For Each fiMain In myUpdateInfo.GetType.GetFields
         If fiMain.MemberType = MemberTypes.Field Then
            fiChilds = fiMain.GetValue(myUpdateInfo).GetType.GetFields
            For Each fiChild In fiChilds
               CreateFormElement(fiMain, fiChild, WriteDataFromTextBoxToClass, myUpdateInfo, BaseControl)
            Next
         End If
         ObjectTop += 10
      Next
   End Sub

   ''' <summary>
   ''' Flattens an object two levels deep into keys like SoftwareInfo_Title, the same names the form
   ''' controls carry after their lbl_ or txt_ prefix.
   ''' </summary>
   Public Function CreateDictionaryOfClass(ByVal Obj As Object) As Dictionary(Of String, Object)
      Dim dicReturn As New Dictionary(Of String, Object)
      Dim fiMain As FieldInfo
      Dim fiChilds() As FieldInfo
      Dim fiChild As FieldInfo
      Dim ObjectValue As Object = vbNullString

      For Each fiMain In Obj.GetType.GetFields
         If fiMain.MemberType = MemberTypes.Field Then
            fiChilds = fiMain.GetValue(Obj).GetType.GetFields
            For Each fiChild In fiChilds
               Try
                  ObjectValue = fiChild.GetValue(fiMain.GetValue(Obj))
               Catch ex As Exception
               End Try
               dicReturn.Add(fiMain.Name & "_" & fiChild.Name, ObjectValue)
            Next
         End If
         ObjectTop += 10
      Next
      Return dicReturn
   End Function

   ''' <summary>
   ''' Control names act as lookup keys. A label is added only if none with its name exists. The
   ''' textbox is filled from, or written back to, the class only when one with its name was already
   ''' on BaseControl; the newly built one is then disposed.
   ''' </summary>
   Private Sub CreateFormElement(ByVal fiMain As FieldInfo,
                                 ByVal fiChild As FieldInfo,
                                 ByVal WriteDataFromTextBoxToClass As Boolean,
                                 ByRef myUpdateInfo As clsUpdateInfo,
                                 ByRef BaseControl As Control)
      Dim tbData As New TextBox
      Dim LabelNew As New Label
      Dim LeftOffsetLabel As Integer = 50
      Dim LeftOffsetTextBox As Integer = 250
      Dim ObjectValue As Object

      LabelNew.Text = fiMain.Name & "_" & fiChild.Name
      LabelNew.Name = "lbl_" & fiMain.Name & "_" & fiChild.Name
      LabelNew.Left = LeftOffsetLabel
      LabelNew.Top = ObjectTop
      LabelNew.AutoSize = True
      If BaseControl.Controls.Find(LabelNew.Name, False).Length = 0 Then BaseControl.Controls.Add(LabelNew)

      tbData.Font = New Font("Lucida Console", 9, FontStyle.Regular)
      tbData.Name = "txt_" & fiMain.Name & "_" & fiChild.Name
      tbData.Left = LeftOffsetTextBox
      tbData.Top = ObjectTop
      tbData.Width = 200

      ObjectValue = fiChild.GetValue(fiMain.GetValue(myUpdateInfo))

      If BaseControl.Controls.Find(tbData.Name, False).Length = 0 Then
         BaseControl.Controls.Add(tbData)
      Else
         'reload existing update class
         tbData.Dispose()
         ' DirectCast throws InvalidCastException if the control found under that name is not a
         ' TextBox.
         tbData = DirectCast(BaseControl.Controls.Find(tbData.Name, False)(0), TextBox)
         ' The branch chooses by the field's type, so a Version field holding Nothing is written
         ' back as a Version too.
         If WriteDataFromTextBoxToClass = False Then
            'read daten
            tbData.Text = cFunctions.PrettyPrint(ObjectValue)
         ElseIf fiChild.FieldType Is GetType(System.Version) Then
            'write daten
            fiChild.SetValue(fiMain.GetValue(myUpdateInfo), cFunctions.VersionParser(tbData.Text))
         Else
            fiChild.SetValue(fiMain.GetValue(myUpdateInfo), tbData.Text)
         End If
      End If
      ObjectTop += tbData.Height
   End Sub

   ''' <summary>
   ''' The ByRef parameter is replaced with a new object, so passing a clsUpdateInfo field updates
   ''' that field. If a lookup throws, only the members set before it keep values.
   ''' </summary>
   Public Sub GetInfoFromWeb(ByRef WebInfo As clsUpdateInfo.WebInfoClass)
      WebInfo = New clsUpdateInfo.WebInfoClass
      Try
         With WebInfo
            .Name = TB.Web.modWeb.ReadExternalUserName
            .ExternalIp = TB.Web.modWeb.ReadExternalIp
            .Browser = "NO BROWSER; SOFTWARE"
         End With
      Catch ex As Exception
      End Try

   End Sub

   ''' <summary>
   ''' Reuses the inherited fields: FileName holds the computer name, Title the user name, and
   ''' ProductVersion the OS version string run through VersionParser.
   ''' </summary>
   Public Sub GetInfoFromComputer(ByRef ComputerInfo As clsUpdateInfo.ComputerInfoClass)
      ComputerInfo = New clsUpdateInfo.ComputerInfoClass
      Try
         With ComputerInfo
            .FileName = My.Computer.Name
            .ProductVersion = cFunctions.VersionParser(My.Computer.Info.OSVersion)
            .Title = Environment.UserName
            .OperatingSystem = My.Computer.Info.OSFullName
            .InternalIp = TB.Web.modWeb.IpAddress
         End With
      Catch ex As Exception
      End Try
   End Sub


   Public Sub GetInfoFromFile(ByVal BaseDirectory As IO.DirectoryInfo,
                              ByVal fi As IO.FileInfo,
                              ByRef SoftwareInfo As clsUpdateInfo.SoftwareInfoClass)

      SoftwareInfo = New clsUpdateInfo.SoftwareInfoClass
      Dim Info As FileVersionInfo
      Try
         Info = FileVersionInfo.GetVersionInfo(fi.FullName)
         With SoftwareInfo
            .BaseDirectory = BaseDirectory.FullName
            .FileName = fi.FullName
            .Title = cFunctions.PrettyPrint(Info.FileDescription)
            .Comments = cFunctions.PrettyPrint(Info.Comments)
            .ProductVersion = cFunctions.VersionParser(Info.ProductVersion)
            .AssemblyVersion = New System.Version(0, 0, 0, 0)
            .History = GetHistoryForFile(fi)
         End With
      Catch ex As Exception
      End Try
   End Sub

   Public Sub SetHistoryToFile(ByVal fi As IO.FileInfo, ByVal HistoryText As String)
      Try
         ' Everything from the last dot is replaced by .log, so ...\tool.exe becomes ...\tool.log.
         ' A path with no dot makes Substring throw, and nothing is written. Deleting the file
         ' first means SaveFile never prompts here.
         fi = New IO.FileInfo(fi.FullName.Substring(0, fi.FullName.LastIndexOf(".")) & ".log")
         If fi.Exists Then fi.Delete()
         SaveFile(fi.FullName, HistoryText, True)
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Only with OverWrite False does an existing file raise a Yes/No prompt, where No returns
   ''' False. Otherwise the file is truncated and written in UTF-8, the encoding LoadStringFromFile
   ''' reads.
   ''' </summary>
   Private Function SaveFile(ByVal Dateiname As String, ByVal NewData As String, Optional ByVal OverWrite As Boolean = True) As Boolean
      Dim sw As IO.StreamWriter

      If Dateiname = "" Then Return False
      If OverWrite = False Then
         If Dir(Dateiname) <> "" Then
            If MsgBox("File already exists. Overwrite file?" & vbCrLf & Dateiname, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
               Return False
            End If
         End If
      End If

      sw = New IO.StreamWriter(Dateiname, False)
      sw.Write(NewData)
      sw.Close()

      Return True
   End Function

   ''' <summary>
   ''' Uses the same .log path rule as SetHistoryToFile. Returns an empty string when the log is
   ''' missing or the path has no dot.
   ''' </summary>
   Public Function GetHistoryForFile(ByVal fi As IO.FileInfo) As String
      Dim rstring As String = ""
      Try
         fi = New IO.FileInfo(fi.FullName.Substring(0, fi.FullName.LastIndexOf(".")) & ".log")
         rstring = LoadStringFromFile(fi.FullName)
      Catch ex As Exception
      End Try
      Return rstring
   End Function

   Private Function LoadStringFromFile(ByVal DateiName As String) As String
      Dim sr As IO.StreamReader
      Dim ReadString As String = ""

      If IO.File.Exists(DateiName) = False Then Return ReadString
      sr = New IO.StreamReader(DateiName, System.Text.Encoding.UTF8)
      ReadString = sr.ReadToEnd
      sr.Close()

      Return ReadString
   End Function

   Private Sub GetInfoFromDevice(ByRef DeviceInfo As clsUpdateInfo.DeviceInfoClass)
      DeviceInfo = New clsUpdateInfo.DeviceInfoClass
      Try
         With DeviceInfo
            .Name = "F-SCAN TOUCH"
            ' This device-style string parses to 7.2.6044.0.
            .Version = cFunctions.VersionParser("V7.02FT,6044")
            .Class = "Frequency generator"
            .PersonalCode = "demonstration"
         End With
      Catch ex As Exception
      End Try
   End Sub

   Public Sub ReadClassFromFile(ByVal fiMain As IO.FileInfo,
                                ByVal fiModule As IO.FileInfo,
                                ByRef UpdateInfo As clsUpdateInfo,
                                ByRef MainForm As Control)
      ' Both software entries take the main file's directory as BaseDirectory. DeviceInfo is left
      ' unchanged, and the form is then built in read mode from the current ObjectTop.
      GetInfoFromFile(fiMain.Directory, fiMain, UpdateInfo.SoftwareInfo)
      GetInfoFromFile(fiMain.Directory, fiModule, UpdateInfo.ModuleInfo)
      GetInfoFromComputer(UpdateInfo.ComputerInfo)
      GetInfoFromWeb(UpdateInfo.WebInfo)

      CreateFormElements(False, ObjectTop, UpdateInfo, MainForm)
   End Sub
End Class
