<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucThumbnail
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucThumbnail))
        Me.lvImages = New System.Windows.Forms.ListView
        Me.imgListImages = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.PanelFilterRight = New System.Windows.Forms.Panel
        Me.PanelFilterLeft = New System.Windows.Forms.Panel
        Me.picFilter = New System.Windows.Forms.PictureBox
        Me.PanelCategories = New System.Windows.Forms.Panel
        Me.dgvCategories = New System.Windows.Forms.DataGridView
        Me.dgvThumnail = New System.Windows.Forms.DataGridViewImageColumn
        Me.dgvCategorie = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PanelCatLeft = New System.Windows.Forms.Panel
        Me.btnCatClear = New System.Windows.Forms.Button
        Me.picCategorie = New System.Windows.Forms.PictureBox
        Me.PanelFilter = New System.Windows.Forms.Panel
        Me.txtInput = New System.Windows.Forms.TextBox
        Me.PanelCatRight = New System.Windows.Forms.Panel
        Me.SplitContainerMainVertical = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.PanelImgLeft = New System.Windows.Forms.Panel
        Me.btnEditor = New System.Windows.Forms.Button
        Me.picImg = New System.Windows.Forms.PictureBox
        Me.btnImgClear = New System.Windows.Forms.Button
        Me.PanelImgRight = New System.Windows.Forms.Panel
        Me.TimerRefreshCat = New System.Windows.Forms.Timer(Me.components)
        Me.imgLst = New System.Windows.Forms.ImageList(Me.components)
        Me.TimerRefreshRightPanel = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PanelFilterLeft.SuspendLayout()
        CType(Me.picFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCategories.SuspendLayout()
        CType(Me.dgvCategories, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCatLeft.SuspendLayout()
        CType(Me.picCategorie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFilter.SuspendLayout()
        Me.SplitContainerMainVertical.Panel1.SuspendLayout()
        Me.SplitContainerMainVertical.Panel2.SuspendLayout()
        Me.SplitContainerMainVertical.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelImgLeft.SuspendLayout()
        CType(Me.picImg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lvImages
        '
        Me.lvImages.BackColor = System.Drawing.Color.White
        Me.lvImages.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvImages.LargeImageList = Me.imgListImages
        Me.lvImages.Location = New System.Drawing.Point(36, 0)
        Me.lvImages.Margin = New System.Windows.Forms.Padding(0)
        Me.lvImages.Name = "lvImages"
        Me.lvImages.Size = New System.Drawing.Size(159, 95)
        Me.lvImages.SmallImageList = Me.imgListImages
        Me.lvImages.TabIndex = 0
        Me.lvImages.TileSize = New System.Drawing.Size(80, 64)
        Me.lvImages.UseCompatibleStateImageBehavior = False
        Me.lvImages.View = System.Windows.Forms.View.Tile
        '
        'imgListImages
        '
        Me.imgListImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgListImages.ImageSize = New System.Drawing.Size(48, 48)
        Me.imgListImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.PanelFilterRight, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelFilterLeft, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelCategories, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelCatLeft, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelFilter, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PanelCatRight, 2, 2)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 9)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(283, 135)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'PanelFilterRight
        '
        Me.PanelFilterRight.Location = New System.Drawing.Point(235, 4)
        Me.PanelFilterRight.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelFilterRight.Name = "PanelFilterRight"
        Me.PanelFilterRight.Size = New System.Drawing.Size(26, 20)
        Me.PanelFilterRight.TabIndex = 4
        '
        'PanelFilterLeft
        '
        Me.PanelFilterLeft.Controls.Add(Me.picFilter)
        Me.PanelFilterLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFilterLeft.Location = New System.Drawing.Point(0, 4)
        Me.PanelFilterLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelFilterLeft.Name = "PanelFilterLeft"
        Me.PanelFilterLeft.Size = New System.Drawing.Size(36, 36)
        Me.PanelFilterLeft.TabIndex = 3
        '
        'picFilter
        '
        Me.picFilter.Location = New System.Drawing.Point(0, 0)
        Me.picFilter.Name = "picFilter"
        Me.picFilter.Size = New System.Drawing.Size(33, 30)
        Me.picFilter.TabIndex = 4
        Me.picFilter.TabStop = False
        '
        'PanelCategories
        '
        Me.PanelCategories.Controls.Add(Me.dgvCategories)
        Me.PanelCategories.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelCategories.Location = New System.Drawing.Point(36, 40)
        Me.PanelCategories.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelCategories.Name = "PanelCategories"
        Me.PanelCategories.Size = New System.Drawing.Size(199, 95)
        Me.PanelCategories.TabIndex = 1
        '
        'dgvCategories
        '
        Me.dgvCategories.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvCategories.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgvCategories.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvCategories.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.dgvCategories.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCategories.ColumnHeadersVisible = False
        Me.dgvCategories.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvThumnail, Me.dgvCategorie})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCategories.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvCategories.Location = New System.Drawing.Point(16, 14)
        Me.dgvCategories.MultiSelect = False
        Me.dgvCategories.Name = "dgvCategories"
        Me.dgvCategories.RowHeadersVisible = False
        Me.dgvCategories.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCategories.Size = New System.Drawing.Size(181, 80)
        Me.dgvCategories.TabIndex = 4
        '
        'dgvThumnail
        '
        Me.dgvThumnail.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgvThumnail.Frozen = True
        Me.dgvThumnail.HeaderText = "Thumbnail"
        Me.dgvThumnail.MinimumWidth = 20
        Me.dgvThumnail.Name = "dgvThumnail"
        Me.dgvThumnail.Width = 20
        '
        'dgvCategorie
        '
        Me.dgvCategorie.HeaderText = "Kategorie"
        Me.dgvCategorie.Name = "dgvCategorie"
        '
        'PanelCatLeft
        '
        Me.PanelCatLeft.Controls.Add(Me.btnCatClear)
        Me.PanelCatLeft.Controls.Add(Me.picCategorie)
        Me.PanelCatLeft.Location = New System.Drawing.Point(0, 40)
        Me.PanelCatLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelCatLeft.Name = "PanelCatLeft"
        Me.PanelCatLeft.Size = New System.Drawing.Size(36, 95)
        Me.PanelCatLeft.TabIndex = 0
        '
        'btnCatClear
        '
        Me.btnCatClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCatClear.Location = New System.Drawing.Point(0, 56)
        Me.btnCatClear.Name = "btnCatClear"
        Me.btnCatClear.Size = New System.Drawing.Size(36, 36)
        Me.btnCatClear.TabIndex = 3
        Me.btnCatClear.UseVisualStyleBackColor = True
        '
        'picCategorie
        '
        Me.picCategorie.Location = New System.Drawing.Point(0, 0)
        Me.picCategorie.Name = "picCategorie"
        Me.picCategorie.Size = New System.Drawing.Size(33, 33)
        Me.picCategorie.TabIndex = 3
        Me.picCategorie.TabStop = False
        '
        'PanelFilter
        '
        Me.PanelFilter.Controls.Add(Me.txtInput)
        Me.PanelFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFilter.Location = New System.Drawing.Point(36, 4)
        Me.PanelFilter.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelFilter.Name = "PanelFilter"
        Me.PanelFilter.Size = New System.Drawing.Size(199, 36)
        Me.PanelFilter.TabIndex = 2
        '
        'txtInput
        '
        Me.txtInput.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtInput.Location = New System.Drawing.Point(0, 0)
        Me.txtInput.Name = "txtInput"
        Me.txtInput.Size = New System.Drawing.Size(199, 20)
        Me.txtInput.TabIndex = 2
        '
        'PanelCatRight
        '
        Me.PanelCatRight.Location = New System.Drawing.Point(235, 40)
        Me.PanelCatRight.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelCatRight.Name = "PanelCatRight"
        Me.PanelCatRight.Size = New System.Drawing.Size(26, 95)
        Me.PanelCatRight.TabIndex = 1
        '
        'SplitContainerMainVertical
        '
        Me.SplitContainerMainVertical.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainerMainVertical.Location = New System.Drawing.Point(22, 14)
        Me.SplitContainerMainVertical.Name = "SplitContainerMainVertical"
        Me.SplitContainerMainVertical.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerMainVertical.Panel1
        '
        Me.SplitContainerMainVertical.Panel1.Controls.Add(Me.TableLayoutPanel2)
        '
        'SplitContainerMainVertical.Panel2
        '
        Me.SplitContainerMainVertical.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainerMainVertical.Size = New System.Drawing.Size(297, 388)
        Me.SplitContainerMainVertical.SplitterDistance = 175
        Me.SplitContainerMainVertical.SplitterWidth = 10
        Me.SplitContainerMainVertical.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lvImages, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelImgLeft, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelImgRight, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 11)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(280, 133)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'PanelImgLeft
        '
        Me.PanelImgLeft.Controls.Add(Me.btnEditor)
        Me.PanelImgLeft.Controls.Add(Me.picImg)
        Me.PanelImgLeft.Controls.Add(Me.btnImgClear)
        Me.PanelImgLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelImgLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelImgLeft.Name = "PanelImgLeft"
        Me.PanelImgLeft.Size = New System.Drawing.Size(36, 133)
        Me.PanelImgLeft.TabIndex = 1
        '
        'btnEditor
        '
        Me.btnEditor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEditor.Location = New System.Drawing.Point(0, 94)
        Me.btnEditor.Name = "btnEditor"
        Me.btnEditor.Size = New System.Drawing.Size(36, 36)
        Me.btnEditor.TabIndex = 5
        Me.btnEditor.UseVisualStyleBackColor = True
        '
        'picImg
        '
        Me.picImg.Location = New System.Drawing.Point(0, 2)
        Me.picImg.Name = "picImg"
        Me.picImg.Size = New System.Drawing.Size(33, 33)
        Me.picImg.TabIndex = 4
        Me.picImg.TabStop = False
        '
        'btnImgClear
        '
        Me.btnImgClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImgClear.Location = New System.Drawing.Point(0, 59)
        Me.btnImgClear.Name = "btnImgClear"
        Me.btnImgClear.Size = New System.Drawing.Size(36, 36)
        Me.btnImgClear.TabIndex = 4
        Me.btnImgClear.UseVisualStyleBackColor = True
        '
        'PanelImgRight
        '
        Me.PanelImgRight.Location = New System.Drawing.Point(232, 0)
        Me.PanelImgRight.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelImgRight.Name = "PanelImgRight"
        Me.PanelImgRight.Size = New System.Drawing.Size(29, 61)
        Me.PanelImgRight.TabIndex = 2
        '
        'TimerRefreshCat
        '
        Me.TimerRefreshCat.Interval = 300
        '
        'imgLst
        '
        Me.imgLst.ImageStream = CType(resources.GetObject("imgLst.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLst.TransparentColor = System.Drawing.Color.Transparent
        Me.imgLst.Images.SetKeyName(0, "Recycle.png")
        Me.imgLst.Images.SetKeyName(1, "image.png")
        Me.imgLst.Images.SetKeyName(2, "clear.png")
        Me.imgLst.Images.SetKeyName(3, "Edit.png")
        Me.imgLst.Images.SetKeyName(4, "Open_Folder.png")
        Me.imgLst.Images.SetKeyName(5, "Search-icon.png")
        '
        'TimerRefreshRightPanel
        '
        Me.TimerRefreshRightPanel.Interval = 500
        '
        'ucThumbnail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainerMainVertical)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ucThumbnail"
        Me.Size = New System.Drawing.Size(712, 419)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.PanelFilterLeft.ResumeLayout(False)
        CType(Me.picFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCategories.ResumeLayout(False)
        CType(Me.dgvCategories, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCatLeft.ResumeLayout(False)
        CType(Me.picCategorie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFilter.ResumeLayout(False)
        Me.PanelFilter.PerformLayout()
        Me.SplitContainerMainVertical.Panel1.ResumeLayout(False)
        Me.SplitContainerMainVertical.Panel2.ResumeLayout(False)
        Me.SplitContainerMainVertical.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PanelImgLeft.ResumeLayout(False)
        CType(Me.picImg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SplitContainerMainVertical As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lvImages As System.Windows.Forms.ListView
    Friend WithEvents PanelImgLeft As System.Windows.Forms.Panel
    Friend WithEvents picImg As System.Windows.Forms.PictureBox
    Friend WithEvents btnImgClear As System.Windows.Forms.Button
    Friend WithEvents TimerRefreshCat As System.Windows.Forms.Timer
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents picFilter As System.Windows.Forms.PictureBox
    Friend WithEvents PanelFilter As System.Windows.Forms.Panel
    Friend WithEvents PanelFilterRight As System.Windows.Forms.Panel
    Friend WithEvents PanelFilterLeft As System.Windows.Forms.Panel
    Friend WithEvents imgListImages As System.Windows.Forms.ImageList
    Friend WithEvents imgLst As System.Windows.Forms.ImageList
    Friend WithEvents PanelCategories As System.Windows.Forms.Panel
    Friend WithEvents dgvCategories As System.Windows.Forms.DataGridView
    Friend WithEvents dgvThumnail As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents dgvCategorie As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PanelCatLeft As System.Windows.Forms.Panel
    Friend WithEvents picCategorie As System.Windows.Forms.PictureBox
    Friend WithEvents btnCatClear As System.Windows.Forms.Button
    Friend WithEvents btnEditor As System.Windows.Forms.Button
    Friend WithEvents TimerRefreshRightPanel As System.Windows.Forms.Timer
    Friend WithEvents PanelCatRight As System.Windows.Forms.Panel
    Friend WithEvents PanelImgRight As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
