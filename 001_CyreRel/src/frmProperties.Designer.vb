<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProperties
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProperties))
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnRegister = New System.Windows.Forms.Button
        Me.chkWindowsKeyboard = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnBuzzerSettings = New System.Windows.Forms.Button
        Me.chkBuzzer = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnVideoFormat = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnSearchFolder = New System.Windows.Forms.Button
        Me.txtDatabaseFolder = New System.Windows.Forms.TextBox
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.btnSetDatabase = New System.Windows.Forms.Button
        Me.btnBackupDataBase = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.FolderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog
        Me.SuspendLayout()
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(12, 12)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(75, 43)
        Me.btnUpdate.TabIndex = 0
        Me.btnUpdate.Text = "Online Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnRegister
        '
        Me.btnRegister.Location = New System.Drawing.Point(12, 61)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(75, 43)
        Me.btnRegister.TabIndex = 1
        Me.btnRegister.Text = "Register software"
        Me.btnRegister.UseVisualStyleBackColor = True
        '
        'chkWindowsKeyboard
        '
        Me.chkWindowsKeyboard.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkWindowsKeyboard.Location = New System.Drawing.Point(12, 110)
        Me.chkWindowsKeyboard.Name = "chkWindowsKeyboard"
        Me.chkWindowsKeyboard.Size = New System.Drawing.Size(75, 43)
        Me.chkWindowsKeyboard.TabIndex = 2
        Me.chkWindowsKeyboard.Text = "Windows Keyboard"
        Me.chkWindowsKeyboard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkWindowsKeyboard.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(105, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 43)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Prüft die Software online auf Aktualität und ermöglicht das Updaten der aktuellen " & _
            "Softwareversion."
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(105, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(192, 43)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Registrien Sie diese Softwareversion um sie ohne Einschränkungen zu nutzen."
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(105, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(192, 43)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Anstelle der internen Softwaretastatur kann die Windows Standardtastatur eingeble" & _
            "ndet werden."
        '
        'btnBuzzerSettings
        '
        Me.btnBuzzerSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuzzerSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuzzerSettings.Location = New System.Drawing.Point(12, 189)
        Me.btnBuzzerSettings.Name = "btnBuzzerSettings"
        Me.btnBuzzerSettings.Size = New System.Drawing.Size(75, 22)
        Me.btnBuzzerSettings.TabIndex = 11
        Me.btnBuzzerSettings.Text = "Settings"
        Me.btnBuzzerSettings.UseVisualStyleBackColor = True
        '
        'chkBuzzer
        '
        Me.chkBuzzer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkBuzzer.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkBuzzer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBuzzer.Location = New System.Drawing.Point(12, 159)
        Me.chkBuzzer.Name = "chkBuzzer"
        Me.chkBuzzer.Size = New System.Drawing.Size(75, 31)
        Me.chkBuzzer.TabIndex = 10
        Me.chkBuzzer.Text = "Buzzer"
        Me.chkBuzzer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkBuzzer.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(105, 159)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(192, 43)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Mit dem angeschlossenen USB Buzzer können die Fotos ausgelöst werden."
        '
        'btnVideoFormat
        '
        Me.btnVideoFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVideoFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVideoFormat.Location = New System.Drawing.Point(12, 217)
        Me.btnVideoFormat.Name = "btnVideoFormat"
        Me.btnVideoFormat.Size = New System.Drawing.Size(75, 43)
        Me.btnVideoFormat.TabIndex = 13
        Me.btnVideoFormat.Text = "Video" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Settings"
        Me.btnVideoFormat.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(105, 217)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(192, 109)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(105, 342)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(192, 18)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Datenbankpfad"
        '
        'btnSearchFolder
        '
        Me.btnSearchFolder.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearchFolder.Location = New System.Drawing.Point(269, 355)
        Me.btnSearchFolder.Name = "btnSearchFolder"
        Me.btnSearchFolder.Size = New System.Drawing.Size(27, 23)
        Me.btnSearchFolder.TabIndex = 18
        Me.btnSearchFolder.Text = "…"
        Me.btnSearchFolder.UseVisualStyleBackColor = True
        '
        'txtDatabaseFolder
        '
        Me.txtDatabaseFolder.Location = New System.Drawing.Point(108, 358)
        Me.txtDatabaseFolder.Name = "txtDatabaseFolder"
        Me.txtDatabaseFolder.Size = New System.Drawing.Size(155, 20)
        Me.txtDatabaseFolder.TabIndex = 17
        '
        'btnSetDatabase
        '
        Me.btnSetDatabase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetDatabase.Location = New System.Drawing.Point(12, 335)
        Me.btnSetDatabase.Name = "btnSetDatabase"
        Me.btnSetDatabase.Size = New System.Drawing.Size(75, 43)
        Me.btnSetDatabase.TabIndex = 19
        Me.btnSetDatabase.Text = "DB - Pfad" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "setzen"
        Me.btnSetDatabase.UseVisualStyleBackColor = True
        '
        'btnBackupDataBase
        '
        Me.btnBackupDataBase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBackupDataBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackupDataBase.Location = New System.Drawing.Point(12, 384)
        Me.btnBackupDataBase.Name = "btnBackupDataBase"
        Me.btnBackupDataBase.Size = New System.Drawing.Size(75, 43)
        Me.btnBackupDataBase.TabIndex = 20
        Me.btnBackupDataBase.Text = "Datenbank" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "sichern"
        Me.btnBackupDataBase.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(104, 384)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(192, 35)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Kopiert die Daten der Datenbank auf einen Datenträger."
        '
        'frmProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(309, 434)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnBackupDataBase)
        Me.Controls.Add(Me.btnSetDatabase)
        Me.Controls.Add(Me.btnSearchFolder)
        Me.Controls.Add(Me.txtDatabaseFolder)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnVideoFormat)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnBuzzerSettings)
        Me.Controls.Add(Me.chkBuzzer)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkWindowsKeyboard)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.btnUpdate)
        Me.Name = "frmProperties"
        Me.Text = "Properties"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents chkWindowsKeyboard As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnBuzzerSettings As System.Windows.Forms.Button
    Friend WithEvents chkBuzzer As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnVideoFormat As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSearchFolder As System.Windows.Forms.Button
    Friend WithEvents txtDatabaseFolder As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnSetDatabase As System.Windows.Forms.Button
    Friend WithEvents btnBackupDataBase As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog2 As System.Windows.Forms.FolderBrowserDialog
End Class
