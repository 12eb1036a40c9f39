<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFileRenamer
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFileRenamer))
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.dgv_state = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgv_folder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgv_sourcefilename = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgv_destinationfilename = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblWait = New System.Windows.Forms.Label()
        Me.chkFirstExe = New System.Windows.Forms.CheckBox()
        Me.lblRunFile = New System.Windows.Forms.Label()
        Me.txtRunFile = New System.Windows.Forms.TextBox()
        Me.txtMask2 = New System.Windows.Forms.TextBox()
        Me.btnAbort = New System.Windows.Forms.Button()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.btnRefreshFolder = New System.Windows.Forms.Button()
        Me.btnChooseFolder = New System.Windows.Forms.Button()
        Me.txtMask1 = New System.Windows.Forms.TextBox()
        Me.btnExecute = New System.Windows.Forms.Button()
        Me.lblMask = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.StatusStripInfo = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelFilesCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelWork = New System.Windows.Forms.ToolStripStatusLabel()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TimerAutoRun = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAutoClose = New System.Windows.Forms.Timer(Me.components)
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.StatusStripInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgv
        '
        Me.dgv.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgv_state, Me.dgv_folder, Me.dgv_sourcefilename, Me.dgv_destinationfilename})
        Me.dgv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv.Location = New System.Drawing.Point(3, 83)
        Me.dgv.Name = "dgv"
        Me.dgv.Size = New System.Drawing.Size(815, 196)
        Me.dgv.TabIndex = 0
        '
        'dgv_state
        '
        Me.dgv_state.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgv_state.HeaderText = "State"
        Me.dgv_state.MinimumWidth = 80
        Me.dgv_state.Name = "dgv_state"
        Me.dgv_state.Width = 80
        '
        'dgv_folder
        '
        Me.dgv_folder.FillWeight = 120.0!
        Me.dgv_folder.HeaderText = "Folder"
        Me.dgv_folder.Name = "dgv_folder"
        '
        'dgv_sourcefilename
        '
        Me.dgv_sourcefilename.HeaderText = "Source filename"
        Me.dgv_sourcefilename.Name = "dgv_sourcefilename"
        '
        'dgv_destinationfilename
        '
        Me.dgv_destinationfilename.HeaderText = "Destination filename"
        Me.dgv_destinationfilename.Name = "dgv_destinationfilename"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.dgv, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(821, 302)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblWait)
        Me.Panel1.Controls.Add(Me.chkFirstExe)
        Me.Panel1.Controls.Add(Me.lblRunFile)
        Me.Panel1.Controls.Add(Me.txtRunFile)
        Me.Panel1.Controls.Add(Me.txtMask2)
        Me.Panel1.Controls.Add(Me.btnAbort)
        Me.Panel1.Controls.Add(Me.txtFolder)
        Me.Panel1.Controls.Add(Me.btnRefreshFolder)
        Me.Panel1.Controls.Add(Me.btnChooseFolder)
        Me.Panel1.Controls.Add(Me.txtMask1)
        Me.Panel1.Controls.Add(Me.btnExecute)
        Me.Panel1.Controls.Add(Me.lblMask)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(815, 74)
        Me.Panel1.TabIndex = 5
        '
        'lblWait
        '
        Me.lblWait.AutoSize = True
        Me.lblWait.BackColor = System.Drawing.Color.Red
        Me.lblWait.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWait.ForeColor = System.Drawing.Color.White
        Me.lblWait.Location = New System.Drawing.Point(402, 11)
        Me.lblWait.Name = "lblWait"
        Me.lblWait.Size = New System.Drawing.Size(79, 24)
        Me.lblWait.TabIndex = 12
        Me.lblWait.Text = "WAIT..."
        Me.lblWait.Visible = False
        '
        'chkFirstExe
        '
        Me.chkFirstExe.AutoSize = True
        Me.chkFirstExe.Location = New System.Drawing.Point(615, 5)
        Me.chkFirstExe.Name = "chkFirstExe"
        Me.chkFirstExe.Size = New System.Drawing.Size(165, 17)
        Me.chkFirstExe.TabIndex = 11
        Me.chkFirstExe.Text = "Take First exe file from the list"
        Me.chkFirstExe.UseVisualStyleBackColor = True
        '
        'lblRunFile
        '
        Me.lblRunFile.AutoSize = True
        Me.lblRunFile.Location = New System.Drawing.Point(501, 6)
        Me.lblRunFile.Name = "lblRunFile"
        Me.lblRunFile.Size = New System.Drawing.Size(101, 13)
        Me.lblRunFile.TabIndex = 10
        Me.lblRunFile.Text = "After all, run this file "
        '
        'txtRunFile
        '
        Me.txtRunFile.Location = New System.Drawing.Point(504, 22)
        Me.txtRunFile.Name = "txtRunFile"
        Me.txtRunFile.Size = New System.Drawing.Size(276, 20)
        Me.txtRunFile.TabIndex = 9
        '
        'txtMask2
        '
        Me.txtMask2.Location = New System.Drawing.Point(245, 44)
        Me.txtMask2.Name = "txtMask2"
        Me.txtMask2.Size = New System.Drawing.Size(90, 20)
        Me.txtMask2.TabIndex = 8
        '
        'btnAbort
        '
        Me.btnAbort.Location = New System.Drawing.Point(103, 9)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.Size = New System.Drawing.Size(40, 23)
        Me.btnAbort.TabIndex = 7
        Me.btnAbort.Text = "Abort"
        Me.btnAbort.UseVisualStyleBackColor = True
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(149, 11)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(186, 20)
        Me.txtFolder.TabIndex = 6
        '
        'btnRefreshFolder
        '
        Me.btnRefreshFolder.Location = New System.Drawing.Point(9, 9)
        Me.btnRefreshFolder.Name = "btnRefreshFolder"
        Me.btnRefreshFolder.Size = New System.Drawing.Size(88, 23)
        Me.btnRefreshFolder.TabIndex = 5
        Me.btnRefreshFolder.Text = "Refresh folder"
        Me.btnRefreshFolder.UseVisualStyleBackColor = True
        '
        'btnChooseFolder
        '
        Me.btnChooseFolder.Font = New System.Drawing.Font("Lucida Sans Unicode", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChooseFolder.Location = New System.Drawing.Point(353, 9)
        Me.btnChooseFolder.Name = "btnChooseFolder"
        Me.btnChooseFolder.Size = New System.Drawing.Size(33, 23)
        Me.btnChooseFolder.TabIndex = 5
        Me.btnChooseFolder.Text = "..."
        Me.btnChooseFolder.UseVisualStyleBackColor = True
        '
        'txtMask1
        '
        Me.txtMask1.Location = New System.Drawing.Point(149, 44)
        Me.txtMask1.Name = "txtMask1"
        Me.txtMask1.Size = New System.Drawing.Size(90, 20)
        Me.txtMask1.TabIndex = 4
        Me.txtMask1.Text = "*.new"
        '
        'btnExecute
        '
        Me.btnExecute.Location = New System.Drawing.Point(353, 42)
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.Size = New System.Drawing.Size(100, 23)
        Me.btnExecute.TabIndex = 2
        Me.btnExecute.Text = "EXECUTE"
        Me.btnExecute.UseVisualStyleBackColor = True
        '
        'lblMask
        '
        Me.lblMask.AutoSize = True
        Me.lblMask.Location = New System.Drawing.Point(28, 47)
        Me.lblMask.Name = "lblMask"
        Me.lblMask.Size = New System.Drawing.Size(33, 13)
        Me.lblMask.TabIndex = 3
        Me.lblMask.Text = "Mask"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.StatusStripInfo)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 285)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(815, 14)
        Me.Panel2.TabIndex = 6
        '
        'StatusStripInfo
        '
        Me.StatusStripInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelFilesCount, Me.ToolStripStatusLabelCount, Me.ToolStripStatusLabelWork})
        Me.StatusStripInfo.Location = New System.Drawing.Point(0, -8)
        Me.StatusStripInfo.Name = "StatusStripInfo"
        Me.StatusStripInfo.Size = New System.Drawing.Size(815, 22)
        Me.StatusStripInfo.TabIndex = 1
        Me.StatusStripInfo.Text = "Info"
        '
        'ToolStripStatusLabelFilesCount
        '
        Me.ToolStripStatusLabelFilesCount.Name = "ToolStripStatusLabelFilesCount"
        Me.ToolStripStatusLabelFilesCount.Size = New System.Drawing.Size(146, 17)
        Me.ToolStripStatusLabelFilesCount.Text = "0 files (please refresh folder)"
        '
        'ToolStripStatusLabelCount
        '
        Me.ToolStripStatusLabelCount.Name = "ToolStripStatusLabelCount"
        Me.ToolStripStatusLabelCount.Size = New System.Drawing.Size(117, 17)
        Me.ToolStripStatusLabelCount.Text = "0 files match with mask"
        '
        'ToolStripStatusLabelWork
        '
        Me.ToolStripStatusLabelWork.Name = "ToolStripStatusLabelWork"
        Me.ToolStripStatusLabelWork.Size = New System.Drawing.Size(107, 17)
        Me.ToolStripStatusLabelWork.Text = "current working path"
        '
        'TimerAutoRun
        '
        Me.TimerAutoRun.Interval = 1000
        '
        'TimerAutoClose
        '
        Me.TimerAutoClose.Interval = 1000
        '
        'frmFileRenamer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(821, 302)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFileRenamer"
        Me.Text = "FileRenamer"
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.StatusStripInfo.ResumeLayout(False)
        Me.StatusStripInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnChooseFolder As System.Windows.Forms.Button
    Friend WithEvents txtMask1 As System.Windows.Forms.TextBox
    Friend WithEvents btnExecute As System.Windows.Forms.Button
    Friend WithEvents lblMask As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnRefreshFolder As System.Windows.Forms.Button
    Friend WithEvents btnAbort As System.Windows.Forms.Button
    Friend WithEvents txtMask2 As System.Windows.Forms.TextBox
    Friend WithEvents txtRunFile As System.Windows.Forms.TextBox
    Friend WithEvents lblRunFile As System.Windows.Forms.Label
    Friend WithEvents chkFirstExe As System.Windows.Forms.CheckBox
    Friend WithEvents TimerAutoRun As System.Windows.Forms.Timer
    Friend WithEvents TimerAutoClose As System.Windows.Forms.Timer
    Friend WithEvents dgv_state As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgv_folder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgv_sourcefilename As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgv_destinationfilename As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StatusStripInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelFilesCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelWork As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblWait As System.Windows.Forms.Label

End Class
