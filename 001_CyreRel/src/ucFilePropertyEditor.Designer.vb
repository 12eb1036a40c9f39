<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFilePropertyEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFilePropertyEditor))
        Me.TableLayoutPanelMain = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpDatabase = New System.Windows.Forms.TabPage()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtCategories = New System.Windows.Forms.TextBox()
        Me.lblCategories = New System.Windows.Forms.Label()
        Me.chkMarked = New System.Windows.Forms.CheckBox()
        Me.lblMarked = New System.Windows.Forms.Label()
        Me.trckRating = New System.Windows.Forms.TrackBar()
        Me.lblRating = New System.Windows.Forms.Label()
        Me.txtAutor = New System.Windows.Forms.TextBox()
        Me.lblAutor = New System.Windows.Forms.Label()
        Me.lblDateTime = New System.Windows.Forms.Label()
        Me.rtbDescription = New System.Windows.Forms.RichTextBox()
        Me.lblObjectDescription = New System.Windows.Forms.Label()
        Me.tpFile = New System.Windows.Forms.TabPage()
        Me.PanelFileInfo = New System.Windows.Forms.Panel()
        Me.dgvFile = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tpExif = New System.Windows.Forms.TabPage()
        Me.dgvExif = New System.Windows.Forms.DataGridView()
        Me.dgvExifKey = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvExifValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvExifFiller = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tpPerson = New System.Windows.Forms.TabPage()
        Me.dgvPerson = New System.Windows.Forms.DataGridView()
        Me.dgvPersonKey = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvPersonValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvPersonFiller = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tpPreview = New System.Windows.Forms.TabPage()
        Me.rtbPreview = New System.Windows.Forms.RichTextBox()
        Me.picPreview = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsIcon = New System.Windows.Forms.ToolStripLabel()
        Me.TsBtnPin = New System.Windows.Forms.ToolStripButton()
        Me.tsTitle = New System.Windows.Forms.ToolStripLabel()
        Me.tsButtonSaveState = New System.Windows.Forms.ToolStripButton()
        Me.TimerReadData = New System.Windows.Forms.Timer(Me.components)
        Me.imgListIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.TimerOpenWhileMouseOver = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRefreshPinState = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStripLanguage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimerWriteDatabase = New System.Windows.Forms.Timer(Me.components)
        Me.TimerWritePerson = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanelMain.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpDatabase.SuspendLayout()
        CType(Me.trckRating, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpFile.SuspendLayout()
        Me.PanelFileInfo.SuspendLayout()
        CType(Me.dgvFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpExif.SuspendLayout()
        CType(Me.dgvExif, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPerson.SuspendLayout()
        CType(Me.dgvPerson, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPreview.SuspendLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStripLanguage.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanelMain
        '
        Me.TableLayoutPanelMain.ColumnCount = 1
        Me.TableLayoutPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelMain.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanelMain.Controls.Add(Me.ToolStrip1, 0, 0)
        Me.TableLayoutPanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelMain.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelMain.Name = "TableLayoutPanelMain"
        Me.TableLayoutPanelMain.RowCount = 3
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.TableLayoutPanelMain.Size = New System.Drawing.Size(277, 394)
        Me.TableLayoutPanelMain.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpDatabase)
        Me.TabControl1.Controls.Add(Me.tpFile)
        Me.TabControl1.Controls.Add(Me.tpExif)
        Me.TabControl1.Controls.Add(Me.tpPerson)
        Me.TabControl1.Controls.Add(Me.tpPreview)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 34)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(271, 357)
        Me.TabControl1.TabIndex = 0
        '
        'tpDatabase
        '
        Me.tpDatabase.Controls.Add(Me.DateTimePicker1)
        Me.tpDatabase.Controls.Add(Me.txtCategories)
        Me.tpDatabase.Controls.Add(Me.lblCategories)
        Me.tpDatabase.Controls.Add(Me.chkMarked)
        Me.tpDatabase.Controls.Add(Me.lblMarked)
        Me.tpDatabase.Controls.Add(Me.trckRating)
        Me.tpDatabase.Controls.Add(Me.lblRating)
        Me.tpDatabase.Controls.Add(Me.txtAutor)
        Me.tpDatabase.Controls.Add(Me.lblAutor)
        Me.tpDatabase.Controls.Add(Me.lblDateTime)
        Me.tpDatabase.Controls.Add(Me.rtbDescription)
        Me.tpDatabase.Controls.Add(Me.lblObjectDescription)
        Me.tpDatabase.Location = New System.Drawing.Point(4, 22)
        Me.tpDatabase.Name = "tpDatabase"
        Me.tpDatabase.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDatabase.Size = New System.Drawing.Size(263, 331)
        Me.tpDatabase.TabIndex = 0
        Me.tpDatabase.Text = "Datenbank"
        Me.tpDatabase.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "dd.MM yyyy  HH:mm:ss"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(93, 138)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(159, 20)
        Me.DateTimePicker1.TabIndex = 12
        '
        'txtCategories
        '
        Me.txtCategories.Location = New System.Drawing.Point(93, 252)
        Me.txtCategories.Name = "txtCategories"
        Me.txtCategories.Size = New System.Drawing.Size(164, 20)
        Me.txtCategories.TabIndex = 11
        '
        'lblCategories
        '
        Me.lblCategories.AutoSize = True
        Me.lblCategories.Location = New System.Drawing.Point(6, 255)
        Me.lblCategories.Name = "lblCategories"
        Me.lblCategories.Size = New System.Drawing.Size(58, 13)
        Me.lblCategories.TabIndex = 10
        Me.lblCategories.Text = "Kategorien"
        '
        'chkMarked
        '
        Me.chkMarked.AutoSize = True
        Me.chkMarked.Location = New System.Drawing.Point(93, 227)
        Me.chkMarked.Name = "chkMarked"
        Me.chkMarked.Size = New System.Drawing.Size(15, 14)
        Me.chkMarked.TabIndex = 9
        Me.chkMarked.UseVisualStyleBackColor = True
        '
        'lblMarked
        '
        Me.lblMarked.AutoSize = True
        Me.lblMarked.Location = New System.Drawing.Point(6, 228)
        Me.lblMarked.Name = "lblMarked"
        Me.lblMarked.Size = New System.Drawing.Size(45, 13)
        Me.lblMarked.TabIndex = 8
        Me.lblMarked.Text = "Markiert"
        '
        'trckRating
        '
        Me.trckRating.Location = New System.Drawing.Point(93, 190)
        Me.trckRating.Maximum = 5
        Me.trckRating.Minimum = 1
        Me.trckRating.Name = "trckRating"
        Me.trckRating.Size = New System.Drawing.Size(159, 42)
        Me.trckRating.TabIndex = 7
        Me.trckRating.Value = 1
        '
        'lblRating
        '
        Me.lblRating.AutoSize = True
        Me.lblRating.Location = New System.Drawing.Point(6, 200)
        Me.lblRating.Name = "lblRating"
        Me.lblRating.Size = New System.Drawing.Size(58, 13)
        Me.lblRating.TabIndex = 6
        Me.lblRating.Text = "Bewertung"
        '
        'txtAutor
        '
        Me.txtAutor.Location = New System.Drawing.Point(93, 167)
        Me.txtAutor.Name = "txtAutor"
        Me.txtAutor.Size = New System.Drawing.Size(159, 20)
        Me.txtAutor.TabIndex = 5
        '
        'lblAutor
        '
        Me.lblAutor.AutoSize = True
        Me.lblAutor.Location = New System.Drawing.Point(6, 170)
        Me.lblAutor.Name = "lblAutor"
        Me.lblAutor.Size = New System.Drawing.Size(32, 13)
        Me.lblAutor.TabIndex = 4
        Me.lblAutor.Text = "Autor"
        '
        'lblDateTime
        '
        Me.lblDateTime.AutoSize = True
        Me.lblDateTime.Location = New System.Drawing.Point(6, 144)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(74, 13)
        Me.lblDateTime.TabIndex = 2
        Me.lblDateTime.Text = "Datum Uhrzeit"
        '
        'rtbDescription
        '
        Me.rtbDescription.Location = New System.Drawing.Point(9, 31)
        Me.rtbDescription.Name = "rtbDescription"
        Me.rtbDescription.Size = New System.Drawing.Size(243, 96)
        Me.rtbDescription.TabIndex = 1
        Me.rtbDescription.Text = ""
        '
        'lblObjectDescription
        '
        Me.lblObjectDescription.AutoSize = True
        Me.lblObjectDescription.Location = New System.Drawing.Point(6, 15)
        Me.lblObjectDescription.Name = "lblObjectDescription"
        Me.lblObjectDescription.Size = New System.Drawing.Size(102, 13)
        Me.lblObjectDescription.TabIndex = 0
        Me.lblObjectDescription.Text = "Objektbeschreibung"
        '
        'tpFile
        '
        Me.tpFile.Controls.Add(Me.PanelFileInfo)
        Me.tpFile.Location = New System.Drawing.Point(4, 22)
        Me.tpFile.Name = "tpFile"
        Me.tpFile.Padding = New System.Windows.Forms.Padding(3)
        Me.tpFile.Size = New System.Drawing.Size(263, 331)
        Me.tpFile.TabIndex = 1
        Me.tpFile.Text = "Datei"
        Me.tpFile.UseVisualStyleBackColor = True
        '
        'PanelFileInfo
        '
        Me.PanelFileInfo.Controls.Add(Me.dgvFile)
        Me.PanelFileInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFileInfo.Location = New System.Drawing.Point(3, 3)
        Me.PanelFileInfo.Name = "PanelFileInfo"
        Me.PanelFileInfo.Size = New System.Drawing.Size(257, 325)
        Me.PanelFileInfo.TabIndex = 1
        '
        'dgvFile
        '
        Me.dgvFile.AllowUserToAddRows = False
        Me.dgvFile.AllowUserToDeleteRows = False
        Me.dgvFile.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvFile.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgvFile.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFile.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.dgvFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFile.Location = New System.Drawing.Point(0, 0)
        Me.dgvFile.Name = "dgvFile"
        Me.dgvFile.RowHeadersVisible = False
        Me.dgvFile.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFile.Size = New System.Drawing.Size(257, 325)
        Me.dgvFile.TabIndex = 1
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Key"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 50
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 59
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.FillWeight = 1.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = ""
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 2
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'tpExif
        '
        Me.tpExif.Controls.Add(Me.dgvExif)
        Me.tpExif.Location = New System.Drawing.Point(4, 22)
        Me.tpExif.Name = "tpExif"
        Me.tpExif.Padding = New System.Windows.Forms.Padding(3)
        Me.tpExif.Size = New System.Drawing.Size(263, 331)
        Me.tpExif.TabIndex = 2
        Me.tpExif.Text = "EXIF"
        Me.tpExif.UseVisualStyleBackColor = True
        '
        'dgvExif
        '
        Me.dgvExif.AllowUserToAddRows = False
        Me.dgvExif.AllowUserToDeleteRows = False
        Me.dgvExif.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvExif.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgvExif.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvExif.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvExifKey, Me.dgvExifValue, Me.dgvExifFiller})
        Me.dgvExif.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvExif.Location = New System.Drawing.Point(3, 3)
        Me.dgvExif.Name = "dgvExif"
        Me.dgvExif.RowHeadersVisible = False
        Me.dgvExif.Size = New System.Drawing.Size(257, 325)
        Me.dgvExif.TabIndex = 0
        '
        'dgvExifKey
        '
        Me.dgvExifKey.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.dgvExifKey.HeaderText = "Key"
        Me.dgvExifKey.Name = "dgvExifKey"
        Me.dgvExifKey.Width = 50
        '
        'dgvExifValue
        '
        Me.dgvExifValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.dgvExifValue.HeaderText = "Value"
        Me.dgvExifValue.Name = "dgvExifValue"
        Me.dgvExifValue.Width = 59
        '
        'dgvExifFiller
        '
        Me.dgvExifFiller.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvExifFiller.FillWeight = 1.0!
        Me.dgvExifFiller.HeaderText = ""
        Me.dgvExifFiller.MinimumWidth = 2
        Me.dgvExifFiller.Name = "dgvExifFiller"
        '
        'tpPerson
        '
        Me.tpPerson.Controls.Add(Me.dgvPerson)
        Me.tpPerson.Location = New System.Drawing.Point(4, 22)
        Me.tpPerson.Name = "tpPerson"
        Me.tpPerson.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPerson.Size = New System.Drawing.Size(263, 331)
        Me.tpPerson.TabIndex = 3
        Me.tpPerson.Text = "Person"
        Me.tpPerson.UseVisualStyleBackColor = True
        '
        'dgvPerson
        '
        Me.dgvPerson.AllowUserToAddRows = False
        Me.dgvPerson.AllowUserToDeleteRows = False
        Me.dgvPerson.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvPerson.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgvPerson.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPerson.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvPersonKey, Me.dgvPersonValue, Me.dgvPersonFiller})
        Me.dgvPerson.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPerson.Location = New System.Drawing.Point(3, 3)
        Me.dgvPerson.Name = "dgvPerson"
        Me.dgvPerson.RowHeadersVisible = False
        Me.dgvPerson.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPerson.Size = New System.Drawing.Size(257, 325)
        Me.dgvPerson.TabIndex = 0
        '
        'dgvPersonKey
        '
        Me.dgvPersonKey.HeaderText = "Key"
        Me.dgvPersonKey.Name = "dgvPersonKey"
        Me.dgvPersonKey.Width = 50
        '
        'dgvPersonValue
        '
        Me.dgvPersonValue.HeaderText = "Value"
        Me.dgvPersonValue.Name = "dgvPersonValue"
        Me.dgvPersonValue.Width = 59
        '
        'dgvPersonFiller
        '
        Me.dgvPersonFiller.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvPersonFiller.FillWeight = 1.0!
        Me.dgvPersonFiller.HeaderText = ""
        Me.dgvPersonFiller.MinimumWidth = 2
        Me.dgvPersonFiller.Name = "dgvPersonFiller"
        '
        'tpPreview
        '
        Me.tpPreview.Controls.Add(Me.rtbPreview)
        Me.tpPreview.Controls.Add(Me.picPreview)
        Me.tpPreview.Location = New System.Drawing.Point(4, 22)
        Me.tpPreview.Name = "tpPreview"
        Me.tpPreview.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPreview.Size = New System.Drawing.Size(263, 331)
        Me.tpPreview.TabIndex = 4
        Me.tpPreview.Text = "Vorschau"
        Me.tpPreview.UseVisualStyleBackColor = True
        '
        'rtbPreview
        '
        Me.rtbPreview.Location = New System.Drawing.Point(59, 166)
        Me.rtbPreview.Name = "rtbPreview"
        Me.rtbPreview.Size = New System.Drawing.Size(161, 96)
        Me.rtbPreview.TabIndex = 1
        Me.rtbPreview.Text = ""
        Me.rtbPreview.WordWrap = False
        '
        'picPreview
        '
        Me.picPreview.Location = New System.Drawing.Point(32, 31)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(206, 129)
        Me.picPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPreview.TabIndex = 0
        Me.picPreview.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsIcon, Me.TsBtnPin, Me.tsTitle, Me.tsButtonSaveState})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(277, 31)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsIcon
        '
        Me.tsIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsIcon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsIcon.Name = "tsIcon"
        Me.tsIcon.Size = New System.Drawing.Size(0, 28)
        Me.tsIcon.Text = "Eigenschaften"
        '
        'TsBtnPin
        '
        Me.TsBtnPin.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsBtnPin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsBtnPin.Image = CType(resources.GetObject("TsBtnPin.Image"), System.Drawing.Image)
        Me.TsBtnPin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsBtnPin.Name = "TsBtnPin"
        Me.TsBtnPin.Size = New System.Drawing.Size(28, 28)
        Me.TsBtnPin.Text = "Pin"
        '
        'tsTitle
        '
        Me.tsTitle.Name = "tsTitle"
        Me.tsTitle.Size = New System.Drawing.Size(75, 28)
        Me.tsTitle.Text = "Eigenschaften"
        '
        'tsButtonSaveState
        '
        Me.tsButtonSaveState.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsButtonSaveState.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsButtonSaveState.Image = CType(resources.GetObject("tsButtonSaveState.Image"), System.Drawing.Image)
        Me.tsButtonSaveState.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsButtonSaveState.Name = "tsButtonSaveState"
        Me.tsButtonSaveState.Size = New System.Drawing.Size(28, 28)
        Me.tsButtonSaveState.Text = "Pin"
        '
        'TimerReadData
        '
        Me.TimerReadData.Interval = 500
        '
        'imgListIcons
        '
        Me.imgListIcons.ImageStream = CType(resources.GetObject("imgListIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListIcons.Images.SetKeyName(0, "Properties.png")
        Me.imgListIcons.Images.SetKeyName(1, "PIN1.png")
        Me.imgListIcons.Images.SetKeyName(2, "PIN2.png")
        Me.imgListIcons.Images.SetKeyName(3, "PIN3.png")
        Me.imgListIcons.Images.SetKeyName(4, "Properties2.png")
        Me.imgListIcons.Images.SetKeyName(5, "Switch_Disabled.png")
        Me.imgListIcons.Images.SetKeyName(6, "Switch_Error.png")
        Me.imgListIcons.Images.SetKeyName(7, "Switch_Off.png")
        Me.imgListIcons.Images.SetKeyName(8, "Switch_On.png")
        Me.imgListIcons.Images.SetKeyName(9, "Switch_Running.png")
        '
        'TimerOpenWhileMouseOver
        '
        Me.TimerOpenWhileMouseOver.Interval = 3000
        '
        'TimerRefreshPinState
        '
        Me.TimerRefreshPinState.Interval = 10
        '
        'ContextMenuStripLanguage
        '
        Me.ContextMenuStripLanguage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TestToolStripMenuItem})
        Me.ContextMenuStripLanguage.Name = "ContextMenuStripLanguage"
        Me.ContextMenuStripLanguage.Size = New System.Drawing.Size(96, 26)
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(95, 22)
        Me.TestToolStripMenuItem.Text = "Test"
        '
        'TimerWriteDatabase
        '
        Me.TimerWriteDatabase.Interval = 500
        '
        'TimerWritePerson
        '
        Me.TimerWritePerson.Interval = 500
        '
        'ucFilePropertyEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanelMain)
        Me.Name = "ucFilePropertyEditor"
        Me.Size = New System.Drawing.Size(277, 394)
        Me.TableLayoutPanelMain.ResumeLayout(False)
        Me.TableLayoutPanelMain.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpDatabase.ResumeLayout(False)
        Me.tpDatabase.PerformLayout()
        CType(Me.trckRating, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpFile.ResumeLayout(False)
        Me.PanelFileInfo.ResumeLayout(False)
        CType(Me.dgvFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpExif.ResumeLayout(False)
        CType(Me.dgvExif, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPerson.ResumeLayout(False)
        CType(Me.dgvPerson, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPreview.ResumeLayout(False)
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStripLanguage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanelMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpDatabase As System.Windows.Forms.TabPage
    Friend WithEvents tpFile As System.Windows.Forms.TabPage
    Friend WithEvents tpExif As System.Windows.Forms.TabPage
    Friend WithEvents tpPerson As System.Windows.Forms.TabPage
    Friend WithEvents tpPreview As System.Windows.Forms.TabPage
    Friend WithEvents TimerReadData As System.Windows.Forms.Timer
    Friend WithEvents rtbDescription As System.Windows.Forms.RichTextBox
    Friend WithEvents lblObjectDescription As System.Windows.Forms.Label
    Friend WithEvents chkMarked As System.Windows.Forms.CheckBox
    Friend WithEvents lblMarked As System.Windows.Forms.Label
    Friend WithEvents trckRating As System.Windows.Forms.TrackBar
    Friend WithEvents lblRating As System.Windows.Forms.Label
    Friend WithEvents txtAutor As System.Windows.Forms.TextBox
    Friend WithEvents lblAutor As System.Windows.Forms.Label
    Friend WithEvents lblDateTime As System.Windows.Forms.Label
    Friend WithEvents txtCategories As System.Windows.Forms.TextBox
    Friend WithEvents lblCategories As System.Windows.Forms.Label
    Friend WithEvents dgvExif As System.Windows.Forms.DataGridView
    Friend WithEvents dgvPerson As System.Windows.Forms.DataGridView
    Friend WithEvents picPreview As System.Windows.Forms.PictureBox
    Friend WithEvents PanelFileInfo As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsIcon As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TsBtnPin As System.Windows.Forms.ToolStripButton
    Friend WithEvents rtbPreview As System.Windows.Forms.RichTextBox
    Friend WithEvents tsTitle As System.Windows.Forms.ToolStripLabel
    Friend WithEvents imgListIcons As System.Windows.Forms.ImageList
    Friend WithEvents TimerOpenWhileMouseOver As System.Windows.Forms.Timer
    Friend WithEvents TimerRefreshPinState As System.Windows.Forms.Timer
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ContextMenuStripLanguage As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dgvFile As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvPersonKey As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvPersonValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvPersonFiller As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvExifKey As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvExifValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvExifFiller As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tsButtonSaveState As System.Windows.Forms.ToolStripButton
    Friend WithEvents TimerWriteDatabase As System.Windows.Forms.Timer
    Friend WithEvents TimerWritePerson As System.Windows.Forms.Timer

End Class
