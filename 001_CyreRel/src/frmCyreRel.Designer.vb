<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCyreRel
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCyreRel))
        Me.TableLayoutPanelMain = New System.Windows.Forms.TableLayoutPanel
        Me.SplitContainerLeftRight = New System.Windows.Forms.SplitContainer
        Me.PanelLeft = New System.Windows.Forms.Panel
        Me.TableLayoutPanelImageAndProperties = New System.Windows.Forms.TableLayoutPanel
        Me.PanelPic = New System.Windows.Forms.Panel
        Me.lblConnectingToCameraInfo = New System.Windows.Forms.Label
        Me.PanelTop = New System.Windows.Forms.Panel
        Me.btnPrint = New System.Windows.Forms.Button
        Me.lblImageMarkerTopMenu = New System.Windows.Forms.Label
        Me.lblWait = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnAbout = New System.Windows.Forms.Button
        Me.btnProperties = New System.Windows.Forms.Button
        Me.lblProducer = New System.Windows.Forms.Label
        Me.PanelKeyBoard = New System.Windows.Forms.Panel
        Me.TimerStart = New System.Windows.Forms.Timer(Me.components)
        Me.TimerResize = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainerMainAndKeyBoard = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanelKeyBoard = New System.Windows.Forms.TableLayoutPanel
        Me.PanelKeyBoardMenu = New System.Windows.Forms.Panel
        Me.chkKeyboardView = New System.Windows.Forms.CheckBox
        Me.TimerKeyboardMove = New System.Windows.Forms.Timer(Me.components)
        Me.TimerPrint = New System.Windows.Forms.Timer(Me.components)
        Me.UcFilePropertyEditor1 = New CyreRel.ucFilePropertyEditor
        Me.UcThumbnail1 = New CyreRel.ucThumbnail
        Me.pic = New System.Windows.Forms.PictureBox
        Me.btnBonus = New System.Windows.Forms.Button
        Me.chkTakeFoto = New System.Windows.Forms.CheckBox
        Me.picFenratra = New System.Windows.Forms.PictureBox
        Me.TableLayoutPanelMain.SuspendLayout()
        Me.SplitContainerLeftRight.Panel1.SuspendLayout()
        Me.SplitContainerLeftRight.Panel2.SuspendLayout()
        Me.SplitContainerLeftRight.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        Me.TableLayoutPanelImageAndProperties.SuspendLayout()
        Me.PanelPic.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.SplitContainerMainAndKeyBoard.Panel1.SuspendLayout()
        Me.SplitContainerMainAndKeyBoard.Panel2.SuspendLayout()
        Me.SplitContainerMainAndKeyBoard.SuspendLayout()
        Me.TableLayoutPanelKeyBoard.SuspendLayout()
        Me.PanelKeyBoardMenu.SuspendLayout()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFenratra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanelMain
        '
        Me.TableLayoutPanelMain.ColumnCount = 1
        Me.TableLayoutPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelMain.Controls.Add(Me.SplitContainerLeftRight, 0, 1)
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelTop, 0, 0)
        Me.TableLayoutPanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelMain.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelMain.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanelMain.Name = "TableLayoutPanelMain"
        Me.TableLayoutPanelMain.RowCount = 2
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelMain.Size = New System.Drawing.Size(822, 496)
        Me.TableLayoutPanelMain.TabIndex = 0
        '
        'SplitContainerLeftRight
        '
        Me.SplitContainerLeftRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerLeftRight.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerLeftRight.Location = New System.Drawing.Point(0, 120)
        Me.SplitContainerLeftRight.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainerLeftRight.Name = "SplitContainerLeftRight"
        '
        'SplitContainerLeftRight.Panel1
        '
        Me.SplitContainerLeftRight.Panel1.Controls.Add(Me.PanelLeft)
        '
        'SplitContainerLeftRight.Panel2
        '
        Me.SplitContainerLeftRight.Panel2.Controls.Add(Me.TableLayoutPanelImageAndProperties)
        Me.SplitContainerLeftRight.Size = New System.Drawing.Size(822, 376)
        Me.SplitContainerLeftRight.SplitterDistance = 320
        Me.SplitContainerLeftRight.SplitterWidth = 6
        Me.SplitContainerLeftRight.TabIndex = 1
        '
        'PanelLeft
        '
        Me.PanelLeft.Controls.Add(Me.UcThumbnail1)
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.Size = New System.Drawing.Size(320, 376)
        Me.PanelLeft.TabIndex = 0
        '
        'TableLayoutPanelImageAndProperties
        '
        Me.TableLayoutPanelImageAndProperties.ColumnCount = 2
        Me.TableLayoutPanelImageAndProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanelImageAndProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelImageAndProperties.Controls.Add(Me.PanelPic, 1, 0)
        Me.TableLayoutPanelImageAndProperties.Controls.Add(Me.UcFilePropertyEditor1, 0, 0)
        Me.TableLayoutPanelImageAndProperties.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanelImageAndProperties.Name = "TableLayoutPanelImageAndProperties"
        Me.TableLayoutPanelImageAndProperties.RowCount = 1
        Me.TableLayoutPanelImageAndProperties.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelImageAndProperties.Size = New System.Drawing.Size(482, 278)
        Me.TableLayoutPanelImageAndProperties.TabIndex = 2
        '
        'PanelPic
        '
        Me.PanelPic.Controls.Add(Me.lblConnectingToCameraInfo)
        Me.PanelPic.Controls.Add(Me.pic)
        Me.PanelPic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPic.Location = New System.Drawing.Point(223, 0)
        Me.PanelPic.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelPic.Name = "PanelPic"
        Me.PanelPic.Size = New System.Drawing.Size(259, 278)
        Me.PanelPic.TabIndex = 1
        '
        'lblConnectingToCameraInfo
        '
        Me.lblConnectingToCameraInfo.AutoSize = True
        Me.lblConnectingToCameraInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblConnectingToCameraInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectingToCameraInfo.ForeColor = System.Drawing.Color.Red
        Me.lblConnectingToCameraInfo.Location = New System.Drawing.Point(12, 10)
        Me.lblConnectingToCameraInfo.Name = "lblConnectingToCameraInfo"
        Me.lblConnectingToCameraInfo.Size = New System.Drawing.Size(282, 75)
        Me.lblConnectingToCameraInfo.TabIndex = 1
        Me.lblConnectingToCameraInfo.Text = "CONNECTING TO CAMERA" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "PLEASE WAIT"
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.btnPrint)
        Me.PanelTop.Controls.Add(Me.lblImageMarkerTopMenu)
        Me.PanelTop.Controls.Add(Me.lblWait)
        Me.PanelTop.Controls.Add(Me.btnBonus)
        Me.PanelTop.Controls.Add(Me.chkTakeFoto)
        Me.PanelTop.Controls.Add(Me.btnClose)
        Me.PanelTop.Controls.Add(Me.btnAbout)
        Me.PanelTop.Controls.Add(Me.picFenratra)
        Me.PanelTop.Controls.Add(Me.btnProperties)
        Me.PanelTop.Controls.Add(Me.lblProducer)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(822, 120)
        Me.PanelTop.TabIndex = 2
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackgroundImage = Global.CyreRel.My.Resources.Resources.Printer
        Me.btnPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPrint.Location = New System.Drawing.Point(577, 50)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(68, 68)
        Me.btnPrint.TabIndex = 12
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'lblImageMarkerTopMenu
        '
        Me.lblImageMarkerTopMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblImageMarkerTopMenu.BackColor = System.Drawing.Color.Red
        Me.lblImageMarkerTopMenu.Location = New System.Drawing.Point(570, 27)
        Me.lblImageMarkerTopMenu.Name = "lblImageMarkerTopMenu"
        Me.lblImageMarkerTopMenu.Size = New System.Drawing.Size(252, 5)
        Me.lblImageMarkerTopMenu.TabIndex = 11
        Me.lblImageMarkerTopMenu.Text = "MARKER IMG"
        Me.lblImageMarkerTopMenu.Visible = False
        '
        'lblWait
        '
        Me.lblWait.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWait.AutoSize = True
        Me.lblWait.BackColor = System.Drawing.Color.Transparent
        Me.lblWait.Location = New System.Drawing.Point(661, 7)
        Me.lblWait.Name = "lblWait"
        Me.lblWait.Size = New System.Drawing.Size(39, 13)
        Me.lblWait.TabIndex = 10
        Me.lblWait.Text = "SLOW"
        Me.lblWait.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(787, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(32, 26)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "X"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnAbout
        '
        Me.btnAbout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbout.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbout.Location = New System.Drawing.Point(756, 0)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(32, 26)
        Me.btnAbout.TabIndex = 0
        Me.btnAbout.Text = "?"
        Me.btnAbout.UseVisualStyleBackColor = True
        '
        'btnProperties
        '
        Me.btnProperties.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProperties.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProperties.Location = New System.Drawing.Point(725, 0)
        Me.btnProperties.Name = "btnProperties"
        Me.btnProperties.Size = New System.Drawing.Size(32, 26)
        Me.btnProperties.TabIndex = 6
        Me.btnProperties.Text = "P"
        Me.btnProperties.UseVisualStyleBackColor = True
        '
        'lblProducer
        '
        Me.lblProducer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProducer.BackColor = System.Drawing.Color.Transparent
        Me.lblProducer.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProducer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.lblProducer.Location = New System.Drawing.Point(717, 25)
        Me.lblProducer.Name = "lblProducer"
        Me.lblProducer.Size = New System.Drawing.Size(103, 23)
        Me.lblProducer.TabIndex = 8
        Me.lblProducer.Text = "www.fotokiosk.example" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "+49 0000 000 0000"
        Me.lblProducer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelKeyBoard
        '
        Me.PanelKeyBoard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelKeyBoard.Location = New System.Drawing.Point(0, 25)
        Me.PanelKeyBoard.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelKeyBoard.Name = "PanelKeyBoard"
        Me.PanelKeyBoard.Size = New System.Drawing.Size(822, 51)
        Me.PanelKeyBoard.TabIndex = 0
        '
        'TimerStart
        '
        Me.TimerStart.Interval = 1500
        '
        'TimerResize
        '
        Me.TimerResize.Interval = 500
        '
        'SplitContainerMainAndKeyBoard
        '
        Me.SplitContainerMainAndKeyBoard.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainerMainAndKeyBoard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerMainAndKeyBoard.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerMainAndKeyBoard.Name = "SplitContainerMainAndKeyBoard"
        Me.SplitContainerMainAndKeyBoard.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerMainAndKeyBoard.Panel1
        '
        Me.SplitContainerMainAndKeyBoard.Panel1.Controls.Add(Me.TableLayoutPanelMain)
        Me.SplitContainerMainAndKeyBoard.Panel1MinSize = 125
        '
        'SplitContainerMainAndKeyBoard.Panel2
        '
        Me.SplitContainerMainAndKeyBoard.Panel2.Controls.Add(Me.TableLayoutPanelKeyBoard)
        Me.SplitContainerMainAndKeyBoard.Panel2MinSize = 0
        Me.SplitContainerMainAndKeyBoard.Size = New System.Drawing.Size(826, 584)
        Me.SplitContainerMainAndKeyBoard.SplitterDistance = 500
        Me.SplitContainerMainAndKeyBoard.TabIndex = 2
        '
        'TableLayoutPanelKeyBoard
        '
        Me.TableLayoutPanelKeyBoard.ColumnCount = 1
        Me.TableLayoutPanelKeyBoard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelKeyBoard.Controls.Add(Me.PanelKeyBoard, 0, 1)
        Me.TableLayoutPanelKeyBoard.Controls.Add(Me.PanelKeyBoardMenu, 0, 0)
        Me.TableLayoutPanelKeyBoard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelKeyBoard.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelKeyBoard.Name = "TableLayoutPanelKeyBoard"
        Me.TableLayoutPanelKeyBoard.RowCount = 2
        Me.TableLayoutPanelKeyBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanelKeyBoard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelKeyBoard.Size = New System.Drawing.Size(822, 76)
        Me.TableLayoutPanelKeyBoard.TabIndex = 0
        '
        'PanelKeyBoardMenu
        '
        Me.PanelKeyBoardMenu.Controls.Add(Me.chkKeyboardView)
        Me.PanelKeyBoardMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelKeyBoardMenu.Location = New System.Drawing.Point(0, 0)
        Me.PanelKeyBoardMenu.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelKeyBoardMenu.Name = "PanelKeyBoardMenu"
        Me.PanelKeyBoardMenu.Size = New System.Drawing.Size(822, 25)
        Me.PanelKeyBoardMenu.TabIndex = 1
        '
        'chkKeyboardView
        '
        Me.chkKeyboardView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkKeyboardView.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkKeyboardView.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkKeyboardView.Location = New System.Drawing.Point(725, -3)
        Me.chkKeyboardView.Name = "chkKeyboardView"
        Me.chkKeyboardView.Size = New System.Drawing.Size(97, 28)
        Me.chkKeyboardView.TabIndex = 0
        Me.chkKeyboardView.Text = "Tastatur"
        Me.chkKeyboardView.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkKeyboardView.UseVisualStyleBackColor = True
        '
        'TimerKeyboardMove
        '
        Me.TimerKeyboardMove.Interval = 1
        '
        'TimerPrint
        '
        Me.TimerPrint.Interval = 3000
        '
        'UcFilePropertyEditor1
        '
        Me.UcFilePropertyEditor1.Lfi = CType(resources.GetObject("UcFilePropertyEditor1.Lfi"), System.Collections.Generic.List(Of System.IO.FileInfo))
        Me.UcFilePropertyEditor1.Location = New System.Drawing.Point(3, 3)
        Me.UcFilePropertyEditor1.Name = "UcFilePropertyEditor1"
        Me.UcFilePropertyEditor1.Size = New System.Drawing.Size(217, 167)
        Me.UcFilePropertyEditor1.TabIndex = 2
        '
        'UcThumbnail1
        '
        Me.UcThumbnail1.BackgroundImage = CType(resources.GetObject("UcThumbnail1.BackgroundImage"), System.Drawing.Image)
        Me.UcThumbnail1.BaseDirectory = CType(resources.GetObject("UcThumbnail1.BaseDirectory"), System.IO.DirectoryInfo)
        Me.UcThumbnail1.Categorie = Nothing
        Me.UcThumbnail1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcThumbnail1.FilePattern = "*.jpg"
        Me.UcThumbnail1.Location = New System.Drawing.Point(0, 0)
        Me.UcThumbnail1.Margin = New System.Windows.Forms.Padding(0)
        Me.UcThumbnail1.Name = "UcThumbnail1"
        Me.UcThumbnail1.Size = New System.Drawing.Size(320, 376)
        Me.UcThumbnail1.SortAsc = True
        Me.UcThumbnail1.TabIndex = 0
        Me.UcThumbnail1.ThumbnailsSize = New System.Drawing.Size(48, 48)
        Me.UcThumbnail1.txtSearchHasFocus = True
        Me.UcThumbnail1.VerticalMenuWidth = 36
        '
        'pic
        '
        Me.pic.Location = New System.Drawing.Point(3, 0)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(308, 121)
        Me.pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic.TabIndex = 0
        Me.pic.TabStop = False
        '
        'btnBonus
        '
        Me.btnBonus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBonus.BackgroundImage = Global.CyreRel.My.Resources.Resources.Stern
        Me.btnBonus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBonus.Location = New System.Drawing.Point(651, 50)
        Me.btnBonus.Name = "btnBonus"
        Me.btnBonus.Size = New System.Drawing.Size(68, 68)
        Me.btnBonus.TabIndex = 9
        Me.btnBonus.UseVisualStyleBackColor = True
        '
        'chkTakeFoto
        '
        Me.chkTakeFoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkTakeFoto.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkTakeFoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTakeFoto.Image = Global.CyreRel.My.Resources.Resources.BCSF_LogoKopie
        Me.chkTakeFoto.Location = New System.Drawing.Point(725, 50)
        Me.chkTakeFoto.Name = "chkTakeFoto"
        Me.chkTakeFoto.Size = New System.Drawing.Size(94, 68)
        Me.chkTakeFoto.TabIndex = 3
        Me.chkTakeFoto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkTakeFoto.UseVisualStyleBackColor = True
        '
        'picFenratra
        '
        Me.picFenratra.Image = Global.CyreRel.My.Resources.Resources.Style_Ixvetia_Logoschrift
        Me.picFenratra.Location = New System.Drawing.Point(0, 0)
        Me.picFenratra.Name = "picFenratra"
        Me.picFenratra.Size = New System.Drawing.Size(119, 40)
        Me.picFenratra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picFenratra.TabIndex = 1
        Me.picFenratra.TabStop = False
        Me.picFenratra.Visible = False
        '
        'frmCyreRel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(826, 584)
        Me.Controls.Add(Me.SplitContainerMainAndKeyBoard)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCyreRel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Foto Kiosk - Foto"
        Me.TableLayoutPanelMain.ResumeLayout(False)
        Me.SplitContainerLeftRight.Panel1.ResumeLayout(False)
        Me.SplitContainerLeftRight.Panel2.ResumeLayout(False)
        Me.SplitContainerLeftRight.ResumeLayout(False)
        Me.PanelLeft.ResumeLayout(False)
        Me.TableLayoutPanelImageAndProperties.ResumeLayout(False)
        Me.PanelPic.ResumeLayout(False)
        Me.PanelPic.PerformLayout()
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.SplitContainerMainAndKeyBoard.Panel1.ResumeLayout(False)
        Me.SplitContainerMainAndKeyBoard.Panel2.ResumeLayout(False)
        Me.SplitContainerMainAndKeyBoard.ResumeLayout(False)
        Me.TableLayoutPanelKeyBoard.ResumeLayout(False)
        Me.PanelKeyBoardMenu.ResumeLayout(False)
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFenratra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanelMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelKeyBoard As System.Windows.Forms.Panel
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents PanelPic As System.Windows.Forms.Panel
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents picFenratra As System.Windows.Forms.PictureBox
    Friend WithEvents btnAbout As System.Windows.Forms.Button
    Friend WithEvents chkTakeFoto As System.Windows.Forms.CheckBox
    Friend WithEvents TimerStart As System.Windows.Forms.Timer
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnProperties As System.Windows.Forms.Button
    Friend WithEvents lblProducer As System.Windows.Forms.Label
    Friend WithEvents UcThumbnail1 As CyreRel.ucThumbnail
    Friend WithEvents TimerResize As System.Windows.Forms.Timer
    Friend WithEvents SplitContainerLeftRight As System.Windows.Forms.SplitContainer
    Friend WithEvents lblConnectingToCameraInfo As System.Windows.Forms.Label
    Friend WithEvents SplitContainerMainAndKeyBoard As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanelKeyBoard As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanelKeyBoardMenu As System.Windows.Forms.Panel
    Friend WithEvents chkKeyboardView As System.Windows.Forms.CheckBox
    Friend WithEvents TimerKeyboardMove As System.Windows.Forms.Timer
    Friend WithEvents TableLayoutPanelImageAndProperties As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents UcFilePropertyEditor1 As CyreRel.ucFilePropertyEditor
    Friend WithEvents btnBonus As System.Windows.Forms.Button
    Friend WithEvents lblWait As System.Windows.Forms.Label
    Friend WithEvents lblImageMarkerTopMenu As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents TimerPrint As System.Windows.Forms.Timer

End Class
