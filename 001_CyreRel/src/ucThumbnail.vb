' Lets the user browse JPEG images stored as one subfolder per category under a "cat" folder in
' the application path. The categories appear in a grid, and the selected category's files appear
' as thumbnails in a list view. Typing in the search box or setting Categorie selects the
' best-matching row through FindCat, which clears the thumbnails and restarts a background loader
' thread; that thread scales each file and posts it to the UI thread, where posts that arrive too
' late are dropped. Category rebuilds and button redraws are deferred through one-shot timers, so
' a burst of requests collapses into one run. The _Init state gates loading, so nothing is listed
' until Initialize has finished. Buttons delete categories or images to the recycle bin and open
' an editor for a text file kept beside each image.
Option Explicit On
Imports CyreRel.TB
Imports CyreRel.TB.Imaging
Imports CyreRel.TB.[String]
Imports System.IO
Imports System.Threading
Imports CyreRel.TB.Enumerations.modEnumeration
Public Class ucThumbnail

    ''' <summary>
    ''' Signature of AddImageInLv, used to marshal a finished thumbnail from the loader thread onto
    ''' the UI thread.
    ''' </summary>
    Private Delegate Sub AddItemInLvDelegate(ByVal item As ListViewItem, ByVal key As String, ByVal bm As Bitmap)
    ''' <summary>
    ''' Until Initialize sets this to Initialized, RefreshCat, FindCat matching, thumbnail loading
    ''' and search-box handling do nothing.
    ''' </summary>
    Private _Init As InitializeEnum
    Private _LastCategorie As String 'Last set
    ''' <summary>
    ''' Background thread that fills the thumbnail list; RefreshImages replaces it on every reload.
    ''' </summary>
    Private _ThImg As Thread
    ''' <summary>
    ''' RefreshImages sets this to ask the loader to stop; the loader checks it before each file, so
    ''' it ends between files rather than in the middle of one.
    ''' </summary>
    Private _AbortThImg As Boolean
    ''' <summary>
    ''' At most one editor window is kept; a selection change in the list or a new click on
    ''' btnEditor closes the current one.
    ''' </summary>
    Private fEditor As frmEditor

    Public Event OnImageClick(ByVal fi As FileInfo)

    Public Event OnCategorieClick(ByVal CatName As String)

    Private _ThumbnailSize As Size
    Public Property ThumbnailsSize() As Size
        Get
            Return _ThumbnailSize
        End Get
        Set(ByVal value As Size)
            _ThumbnailSize = value
            ' If the image list rejects the size, the error is swallowed and only the field holds
            ' the new value.
            Try
                Me.imgListImages.ImageSize = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    Private _SortAsc As Boolean
    Public Property SortAsc() As Boolean
        Get
            Return _SortAsc
        End Get
        Set(ByVal value As Boolean)
            _SortAsc = value
            ' The order only takes effect as items are inserted, so the whole list is reloaded to
            ' apply it.
            RefreshImages()
        End Set
    End Property

    Private _VerticalMenuWidth As Integer
    Public Property VerticalMenuWidth() As Integer
        Get
            Return Me._VerticalMenuWidth
        End Get
        Set(ByVal value As Integer)
            ' Skipping an unchanged width avoids needlessly restarting the redraw timer in
            ' ucThumbnail_Resize.
            If value = _VerticalMenuWidth Then Exit Property
            Me._VerticalMenuWidth = value
            ucThumbnail_Resize(Nothing, Nothing)
        End Set
    End Property

    Private _txtSearchHasFocus As Boolean
    Public Property txtSearchHasFocus() As Boolean
        Get
            Return Me._txtSearchHasFocus
        End Get
        Set(ByVal value As Boolean)
            Me._txtSearchHasFocus = value
        End Set
    End Property

    Private _BaseDirectory As DirectoryInfo
    Public Property BaseDirectory() As IO.DirectoryInfo
        Get
            Return _BaseDirectory
        End Get
        Set(ByVal value As IO.DirectoryInfo)
            ' The path switches only when a base directory is already set and the full path
            ' differs; the grid is then rebuilt by the deferred timer.
            If _BaseDirectory IsNot Nothing AndAlso _BaseDirectory.FullName <> value.FullName Then
                _BaseDirectory = value
                RefreshCat()
            End If
        End Set
    End Property

    Private _FilePattern As String
    Public Property FilePattern() As String
        Get
            Return _FilePattern
        End Get
        Set(ByVal value As String)
            _FilePattern = value
        End Set
    End Property

    Public Sub AddImage(ByVal Img As Bitmap, ByVal CategorieImage As String, ByVal ImageName As String, ByVal QualityPercent As Single)
        If Img Is Nothing Then Exit Sub
        ' A missing category falls back to the selected one, then to the literal folder name
        ' UNBENANNT.
        If String.IsNullOrEmpty(CategorieImage) Then
            CategorieImage = Me.Categorie
            If String.IsNullOrEmpty(CategorieImage) Then CategorieImage = "UNBENANNT"
        End If
        ' CreateSubdirectory returns the folder and creates it if needed, so an unknown category
        ' name creates a new category.
        Dim di As DirectoryInfo = _BaseDirectory.CreateSubdirectory(CategorieImage)
        If Not di.Exists Then di.Create()
        ' The extension test ignores case, so "a.JPG" keeps its name while "a" becomes "a.jpg";
        ' TrimToChars then runs on the full name, extension included.
        If Not ImageName.ToLower.EndsWith(".jpg") Then ImageName &= ".jpg"
        ImageName = TrimToChars(ImageName)
        Dim fi As New FileInfo(Path.Combine(di.FullName, ImageName))
        SaveJpg(fi.FullName, Img, QualityPercent)
        ' The deferred rebuild ends in FindCat, which reloads the thumbnails, so the saved file
        ' appears if its category is the selected one.
        RefreshCat()
    End Sub

    ''' <summary>
    ''' Returns the selected categorie 
    ''' </summary>
    Public Property Categorie() As String
        Get
            ' Reads the name cell of the first selected row; no selection or any error gives
            ' Nothing, which the loader treats as no category and AddImage replaces with a
            ' fallback.
            Try
                If Me.dgvCategories.SelectedRows.Count > 0 Then
                    Return dgvCategories.SelectedRows(0).Cells("dgvCategorie").Value
                Else
                    Return Nothing
                End If
            Catch ex As Exception
            End Try
            Return Nothing
        End Get
        Set(ByVal value As String)
            ' Setting runs a fuzzy search, not an exact assignment: "gart" selects "Garten" (4 of
            ' 6 characters, 67), and when nothing matches, no row is selected.
            FindCat(value)
        End Set
    End Property

    Private Sub ucThumbnail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialize()
    End Sub

    ''' <summary>
    ''' Makes each side button a square as wide as its parent, anchors it to the parent's bottom,
    ''' and builds its icon and the background images with FarbVerlauf from H0 and H1; runs from
    ''' TimerRefreshRightPanel after layout changes.
    ''' </summary>
    Private Sub CreateAndResizeBackgroundImage()
        Dim H0 As Integer = Drawing.Color.FromArgb(255, 255, 255).ToArgb()
        Dim H1 As Integer = Drawing.Color.FromArgb(220, 220, 220).ToArgb()
        Debug.WriteLine("CreateAndResizeBackgroundImage: " & Now().ToString)
        If _VerticalMenuWidth <= 0 Then Exit Sub
        Me.SuspendLayout()

        Me.btnCatClear.Size = New Size(btnCatClear.Parent.Width, btnCatClear.Parent.Width)
        Me.btnCatClear.Location = New Point(0, btnCatClear.Parent.Height - btnCatClear.Height)
        Me.btnCatClear.BackgroundImageLayout = ImageLayout.Stretch
        Me.btnCatClear.Image = CreateReScaledImage(Me.imgLst.Images("Recycle.png"), Me.btnCatClear.Size)
        Me.btnCatClear.BackgroundImage = FarbVerlauf(Me.btnCatClear.Size, H0, H1)

        Me.btnImgClear.Size = New Size(btnImgClear.Parent.Width, btnImgClear.Parent.Width)
        ' This button sits one button height above the bottom, which leaves the lowest slot of its
        ' parent free.
        Me.btnImgClear.Location = New Point(0, btnImgClear.Parent.Height - btnImgClear.Height - btnImgClear.Height)
        Me.btnImgClear.BackgroundImageLayout = ImageLayout.Stretch
        Me.btnImgClear.Image = CreateReScaledImage(Me.imgLst.Images("Recycle.png"), Me.btnImgClear.Size)
        Me.btnImgClear.BackgroundImage = FarbVerlauf(Me.btnCatClear.Size, H0, H1)

        Me.btnEditor.Size = New Size(btnEditor.Parent.Width, btnEditor.Parent.Width)
        Me.btnEditor.Location = New Point(0, btnEditor.Parent.Height - btnEditor.Height)
        Me.btnEditor.BackgroundImageLayout = ImageLayout.Stretch
        Me.btnEditor.Image = CreateReScaledImage(Me.imgLst.Images("Edit.png"), Me.btnEditor.Size)
        Me.btnEditor.BackgroundImage = FarbVerlauf(Me.btnEditor.Size, H0, H1)

        ' A one-pixel-wide strip as tall as the control is enough, because a WinForms background
        ' image tiles by default; the list view is set to tile explicitly.
        Me.BackgroundImage = FarbVerlauf(New Size(1, Me.Height), H0, H1)
        Me.lvImages.BackgroundImage = FarbVerlauf(New Size(1, Me.lvImages.Height), H0, H1)
        Me.lvImages.BackgroundImageTiled = True

        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Runs once on Load. It fixes docking and icons, points the base directory at "cat" under the
    ''' application path, and sets ascending order, all while _Init is IsInitializing, so the
    ''' handlers these changes fire do no loading.
    ''' </summary>
    Private Sub Initialize()
        _Init = InitializeEnum.IsInitializing
        Me.SuspendLayout()
        _BaseDirectory = New IO.DirectoryInfo(SystemMain.modSystem.AppPath() & "\cat")    'PathName
        _FilePattern = "*.jpg"

        Me.PanelCatRight.Dock = DockStyle.Fill
        Me.PanelImgRight.Dock = DockStyle.Fill
        Me.PanelCatLeft.Dock = DockStyle.Fill
        Me.PanelImgLeft.Dock = DockStyle.Fill

        Me.picCategorie.BackColor = Color.Transparent
        Me.picCategorie.SizeMode = PictureBoxSizeMode.StretchImage
        Me.picCategorie.Image = Me.imgLst.Images("Open_Folder.png")

        Me.picImg.BackColor = Color.Transparent
        Me.picImg.SizeMode = PictureBoxSizeMode.StretchImage
        picImg.Image = Me.imgLst.Images("image.png")

        Me.picFilter.BackColor = Color.Transparent
        Me.picFilter.SizeMode = PictureBoxSizeMode.StretchImage
        Me.picFilter.Image = Me.imgLst.Images("Search-icon.png")

        Me.txtInput.Font = Me.dgvCategories.DefaultCellStyle.Font
        Me.dgvCategories.Dock = DockStyle.Fill
        Me.dgvCategories.BorderStyle = BorderStyle.None
        Me.dgvCategories.BackgroundColor = Color.FromArgb(220, 220, 200)
        Me.dgvCategories.CellBorderStyle = DataGridViewCellBorderStyle.None

        Me.lvImages.Dock = DockStyle.Fill
        Me.lvImages.BorderStyle = BorderStyle.None

        Me.SplitContainerMainVertical.Dock = DockStyle.Fill
        Me.TableLayoutPanel1.Dock = DockStyle.Fill
        Me.TableLayoutPanel2.Dock = DockStyle.Fill

        ' Written to the field rather than to SortAsc, which avoids the reload that the property
        ' setter triggers.
        _SortAsc = True

        RefreshCat()

        Me.ResumeLayout()
        _Init = InitializeEnum.Initialized
    End Sub

    ''' <summary>
    ''' Stops any running loader, empties the list and, once initialized, starts a fresh
    ''' below-normal loader for the current category. It first waits up to about 500 ms, polling
    ''' roughly every 30 ms, for the old thread to see _AbortThImg, and only then calls Abort.
    ''' </summary>
    Private Sub RefreshImages()
        Dim d As DateTime = Now
        _AbortThImg = True
        While Now.Subtract(d).TotalMilliseconds <= 500 AndAlso Not (_ThImg Is Nothing) AndAlso _ThImg.IsAlive
            Try
                Thread.Sleep(20)
            Catch ex As Exception
                Thread.Sleep(100)
            End Try
            Thread.Sleep(10)
        End While
        ' Posts that the old loader queued with BeginInvoke can still run after this clear;
        ' AddImageInLv drops those whose category differs or whose key is already present.
        ClearImageList()
        If Not _ThImg Is Nothing Then
            Try
                _ThImg.Abort()
            Catch ex As Exception
            End Try
            _ThImg = Nothing
        End If
        If _Init = InitializeEnum.Initialized Then
            _ThImg = New Thread(AddressOf CalcImagesInThread)
            _ThImg.Priority = ThreadPriority.BelowNormal
            ' The flag is reset only after the old thread has been dealt with, so the new loader
            ' does not stop at once.
            _AbortThImg = False
            _ThImg.Start()
        End If
    End Sub

    ''' <summary>
    ''' Only switches the timer on, so repeated calls before it ticks collapse into one
    ''' RefreshCatNow; before initialization nothing happens.
    ''' </summary>
    Private Sub RefreshCat()
        If _Init <> InitializeEnum.Initialized Then Exit Sub
        TimerRefreshCat.Enabled = True
    End Sub

    ''' <summary>
    ''' Body of the loader thread: lists the category's .jpg files in case-insensitive name order
    ''' and hands each to AddImageInListView, pausing 15 ms between files and leaving as soon as
    ''' _AbortThImg is set. With no category selected it returns at once.
    ''' </summary>
    Private Sub CalcImagesInThread()
        Thread.Sleep(20)
        If String.IsNullOrEmpty(Me.Categorie) Then Exit Sub
        If _AbortThImg Then Exit Sub
        ' CreateSubdirectory returns the folder and recreates it if it was removed, so GetFiles
        ' does not fail on a vanished category.
        Dim DirInfo As DirectoryInfo = _BaseDirectory.CreateSubdirectory(Me.Categorie)
        Dim fi As FileInfo
        For Each fi In DirInfo.GetFiles("*.jpg").OrderBy(Function(f) f.Name, StringComparer.OrdinalIgnoreCase)
            If _AbortThImg Then Exit Sub
            AddImageInListView(fi)
            System.Threading.Thread.Sleep(15)
        Next

    End Sub

    ''' <summary>
    ''' Runs on the loader thread. It loads the file without keeping it locked, scales it to fit the
    ''' image-list cell with its aspect ratio kept, centres it on a transparent bitmap of cell size,
    ''' and passes the result to AddImageInLv. Any failure, such as an unreadable file, silently
    ''' skips that file.
    ''' </summary>
    Private Sub AddImageInListView(ByVal fi As FileInfo)
        Try
            Dim Img As Drawing.Bitmap = LoadBitmapWithoutLock(fi.FullName, True)
            Dim ImgSize As Drawing.Size
            ' A landscape image fits the cell width and anything else fits the cell height: in a
            ' 64x64 cell, 200x100 becomes 64x32 and 100x200 becomes 32x64; fractions are rounded
            ' when stored in the Integer size.
            If Img.Width > Img.Height Then
                ImgSize.Width = imgListImages.ImageSize.Width
                ImgSize.Height = ImgSize.Width / (Img.Width / Img.Height)
            Else
                ImgSize.Height = imgListImages.ImageSize.Height
                ImgSize.Width = ImgSize.Height * (Img.Width / Img.Height)
            End If
            Using Loaded As Drawing.Bitmap = Img
                Img = CreateReScaledImage(Loaded, ImgSize)
            End Using
            Dim bm As Bitmap = New Bitmap(imgListImages.ImageSize.Width, imgListImages.ImageSize.Height, Drawing.Imaging.PixelFormat.Format32bppArgb)

            Using memoryimage As Graphics = Graphics.FromImage(bm)
                memoryimage.Clear(Drawing.Color.Transparent)
                ' Integer division centres the scaled image, so the 64x32 example is drawn at
                ' (0,16), with transparent bands above and below.
                memoryimage.DrawImage(Img, (bm.Width - Img.Width) \ 2, (bm.Height - Img.Height) \ 2)
            End Using
            Img.Dispose()

            ' The image key is the full path, the same key the image-list entry gets, which ties
            ' the item to its thumbnail; the text is then blanked so only the picture shows, and
            ' the file name goes to the tooltip.
            Dim NewLI As New ListViewItem(fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length), fi.FullName)
            NewLI.Tag = fi
            NewLI.Text = ""
            NewLI.ToolTipText = fi.Name
            AddImageInLv(NewLI, fi.FullName, bm)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Worker calls are posted to the UI thread with BeginInvoke. Descending order inserts at the
    ''' front, reversing the order in which files arrive. A post that arrives after the category
    ''' has changed, or for a photo that the list already holds, belongs to a stopped loader and is
    ''' dropped.
    ''' </summary>
    Private Sub AddImageInLv(ByVal item As ListViewItem, ByVal key As String, ByVal bm As Bitmap)
        If Me.InvokeRequired Then BeginInvoke(New AddItemInLvDelegate(AddressOf AddImageInLv), New Object() {item, key, bm}) : Exit Sub
        ' The bitmap is disposed here because it is never handed to the image list.
        If CType(item.Tag, FileInfo).Directory.Name <> Me.Categorie OrElse Me.imgListImages.Images.ContainsKey(key) Then bm.Dispose() : Exit Sub
        Me.imgListImages.Images.Add(key, bm)
        If _SortAsc Then
            Me.lvImages.Items.Add(item)
        Else
            Me.lvImages.Items.Insert(0, item)
        End If
    End Sub

    ''' <summary>
    ''' The timer is disabled before the rebuild, so it runs once for each burst of RefreshCat
    ''' calls.
    ''' </summary>
    Private Sub TimerRefreshCat_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRefreshCat.Tick
        TimerRefreshCat.Enabled = False
        RefreshCatNow()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the base directory's subfolders in case-insensitive order, then
    ''' reselects the previous category through FindCat, which also reloads the thumbnails. Each row
    ''' gets a 24x24 icon from the folder's first file, or a blank bitmap if the folder is empty or
    ''' that file fails to load. Rows alternate between two pale blue backgrounds. Any error ends
    ''' the rebuild silently and keeps the rows added so far.
    ''' </summary>
    Public Sub RefreshCatNow()
        Dim LastCat As String = Nothing
        Dim NextColor As Boolean
        Dim bm As Bitmap
        Dim BgC0 As Color = Color.FromArgb(220, 220, 255)
        Dim BgC1 As Color = Color.FromArgb(238, 238, 255)
        Dim thsize As Drawing.Size = New Size(24, 24)
        TimerRefreshCat.Enabled = False
        Try
            ' Captured before the rows are cleared, because clearing loses the selection.
            LastCat = Me.Categorie
        Catch ex As Exception
        End Try

        Try
            Me.dgvCategories.Rows.Clear()
            ' A missing base folder is created, so the first run starts with an empty grid instead
            ' of an error.
            If Not _BaseDirectory.Exists Then _BaseDirectory.Create()
            For Each DirInfo As DirectoryInfo In _BaseDirectory.GetDirectories().OrderBy(Function(d) d.Name, StringComparer.OrdinalIgnoreCase)
                If DirInfo.GetFiles().Length > 0 Then
                    Try
                        ' The first file of any type is used, not only JPEGs; if it is not an
                        ' image, the catch leaves a blank icon.
                        Using Loaded As Bitmap = LoadBitmapWithoutLock(DirInfo.GetFiles()(0).FullName, True)
                            bm = CreateReScaledImage(Loaded, thsize)
                        End Using
                    Catch ex As Exception
                        bm = Nothing
                    End Try
                Else
                    bm = Nothing
                End If
                If bm Is Nothing Then bm = New Bitmap(thsize.Width, thsize.Height)
                Dim N As Integer = Me.dgvCategories.Rows.Add(New Object() {bm, DirInfo.Name})
                For C As Integer = 0 To Me.dgvCategories.ColumnCount - 1
                    If NextColor Then
                        Me.dgvCategories.Rows(N).Cells(C).Style.BackColor = BgC0
                    Else
                        Me.dgvCategories.Rows(N).Cells(C).Style.BackColor = BgC1
                    End If
                Next
                NextColor = Not NextColor
            Next
            ' FindCat matches by substring, so if the old category was deleted, the best partial
            ' match is selected, for example "Garten" picks "Gartenhaus" (60), or else nothing.
            FindCat(LastCat)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ClearImageList()
        Me.lvImages.Items.Clear()
        Me.imgListImages.Images.Clear()
    End Sub

    ''' <summary>
    ''' Stores the search in _LastCategorie, empties the thumbnails, selects the row whose name
    ''' gives the highest GetStringMatchPercent above zero, and reloads the images for it. On a tie
    ''' the earlier row wins because the comparison is strict. A null or empty search, or no match,
    ''' leaves no row selected and therefore no thumbnails.
    ''' </summary>
    Public Sub FindCat(ByVal FindString As String)
        Dim newIndex As Integer = -1
        Dim NewMatch As Integer = -1
        Try
            _LastCategorie = FindString
            ClearImageList()
            If _Init = InitializeEnum.Initialized Then
                If Not FindString Is Nothing Then
                    Dim Row As Integer
                    Dim rowvalue As String
                    Dim rowmatch As Integer
                    For Row = 0 To dgvCategories.Rows.Count - 1
                        Try
                            rowvalue = dgvCategories.Rows(Row).Cells("dgvCategorie").Value
                            If Not String.IsNullOrEmpty(rowvalue) AndAlso Not String.IsNullOrEmpty(FindString) Then
                                rowmatch = GetStringMatchPercent(rowvalue, FindString)
                                If rowmatch > 0 And NewMatch < rowmatch Then
                                    NewMatch = rowmatch
                                    newIndex = Row
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                End If
            End If
            ' Clearing and setting the selection raises RowStateChanged, which may copy the name
            ' into the search box or call FindCat again.
            Me.dgvCategories.ClearSelection()
            If newIndex > -1 Then
                Me.dgvCategories.Rows(newIndex).Selected = True
            End If
            RefreshImages()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Scores how much of the longer string the search covers, and only when the base contains the
    ''' search, ignoring case. "Garten" with "gar" gives 3/6, so 50; "Garten" with "Gartenhaus"
    ''' gives 0, because the longer word is not contained. Two nulls score 100 and one null scores
    ''' 0.
    ''' </summary>
    Private Function GetStringMatchPercent(ByVal WortBase As String, ByVal Wort As String) As Integer
        If WortBase Is Nothing And Wort Is Nothing Then Return 100
        If WortBase Is Nothing Or Wort Is Nothing Then Return 0
        Dim m As Integer = System.Math.Max(WortBase.Length, Wort.Length)
        Dim Percent As Integer = 0

        ' The Double result is rounded when stored in the Integer, so 3 of 7 characters gives 43.
        If WortBase.ToLower().Contains(Wort.ToLower) Then Percent = Wort.Length / m * 100
        Return Percent
    End Function

    ''' <summary>
    ''' Clearing the focus flag makes later selection changes copy the category name into the search
    ''' box instead of searching by the row; with no row selected, the event is skipped.
    ''' </summary>
    Private Sub dgvCategories_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvCategories.Click
        Try
            RaiseEvent OnCategorieClick(dgvCategories.SelectedRows(0).Cells("dgvCategorie").Value.ToString)
        Catch ex As Exception
        End Try
        _txtSearchHasFocus = False
    End Sub

    ''' <summary>
    ''' The handler is attached every time editing starts and removed when Enter is released. The
    ''' grid reuses its text box, so a handler left by an edit that ended otherwise is removed first.
    ''' </summary>
    Private Sub dgvCategories_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvCategories.EditingControlShowing
        Dim eB As TextBox = CType(e.Control, TextBox)
        RemoveHandler eB.KeyUp, AddressOf dgvCategories_EditingControlKeyUp
        AddHandler eB.KeyUp, AddressOf dgvCategories_EditingControlKeyUp
    End Sub

    ''' <summary>
    ''' Enter finishes the edit, which raises CellEndEdit, and detaches this handler from the reused
    ''' text box.
    ''' </summary>
    Private Sub dgvCategories_EditingControlKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            RemoveTextBoxHandler(sender)
        End If
    End Sub

    Private Sub RemoveTextBoxHandler(ByVal txtB As TextBox)
        RemoveHandler txtB.KeyUp, AddressOf dgvCategories_EditingControlKeyUp
        dgvCategories.EndEdit()
    End Sub

    Private Sub dgvCategories_RowHeightChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvCategories.RowHeightChanged

    End Sub

    ''' <summary>
    ''' The flag marks the search box as the source of selection changes; the white background shows
    ''' that the box is active.
    ''' </summary>
    Private Sub txtInput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.Click
        _txtSearchHasFocus = True
        txtInput.BackColor = Color.FromKnownColor(KnownColor.Window)
        Debug.WriteLine("GotFocus " & Now.Ticks)
    End Sub

    Private Sub txtInput_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.GotFocus
    End Sub

    ''' <summary>
    ''' The gray background marks the box as inactive; from now on, grid selection changes overwrite
    ''' its text.
    ''' </summary>
    Private Sub txtInput_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.LostFocus
        _txtSearchHasFocus = False
        txtInput.BackColor = Color.FromArgb(230, 230, 230)
        Debug.WriteLine("LostFocus " & Now.Ticks)
    End Sub

    ''' <summary>
    ''' Each keystroke reselects the best-matching category and reloads the thumbnails. While the
    ''' box has focus, the selected row is scrolled to the top so it stays visible, and focus is
    ''' then returned to the box.
    ''' </summary>
    Private Sub txtInput_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.TextChanged
        If _Init <> InitializeEnum.Initialized Then Exit Sub
        FindCat(Me.txtInput.Text)
        If Me.dgvCategories.SelectedRows.Count > 0 Then If _txtSearchHasFocus Then Me.dgvCategories.FirstDisplayedScrollingRowIndex = Me.dgvCategories.SelectedRows(0).Index
        Me.txtInput.Focus()
    End Sub

    ''' <summary>
    ''' After a category name is edited, creates a folder for it unless an existing folder name
    ''' already contains it, schedules a grid rebuild, and puts the name in the search box, whose
    ''' TextChanged selects it.
    ''' </summary>
    Private Sub dgvCategories_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCategories.CellEndEdit
        Dim newValue As String = Nothing
        Try
            newValue = dgvCategories.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
        Catch ex As Exception
            newValue = Nothing
        End Try
        If Not String.IsNullOrEmpty(newValue) Then
            newValue = TrimToChars(newValue)
            ' The wildcard makes this a containment test: if "Gartenhaus" exists, entering
            ' "Garten" creates no folder and just selects "Gartenhaus".
            If _BaseDirectory.GetDirectories("*" & newValue & "*", SearchOption.TopDirectoryOnly).Length = 0 Then _BaseDirectory.CreateSubdirectory(newValue)
            RefreshCat()
            Me.txtInput.Text = newValue
        End If
    End Sub

    ''' <summary>
    ''' Reacts to any change of a row's Selected state, whether selecting or deselecting. Without
    ''' search focus, the name goes into the search box and TextChanged runs FindCat. With focus, a
    ''' name that differs from the last FindCat argument is loaded directly, unless a cell is being
    ''' edited: typing "gar" selects "Garten", this calls FindCat("Garten"), which reselects the
    ''' same row, and the names now match, so the chain stops. Any error empties the box.
    ''' </summary>
    Private Sub dgvCategories_RowStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowStateChangedEventArgs) Handles dgvCategories.RowStateChanged
        Try
            If (e.StateChanged And DataGridViewElementStates.Selected) = DataGridViewElementStates.Selected Then
                If Not _txtSearchHasFocus Then
                    Me.txtInput.Text = CStr(e.Row.Cells("dgvCategorie").Value)
                ElseIf _LastCategorie <> e.Row.Cells("dgvCategorie").Value Then
                    If Not Me.dgvCategories.IsCurrentCellInEditMode Then FindCat(CStr(e.Row.Cells("dgvCategorie").Value))
                End If
            End If
        Catch ex As Exception
            Me.txtInput.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Pins column 2 of both tables to width 2 and column 0 to VerticalMenuWidth, writing only
    ''' values that changed, then restarts TimerRefreshRightPanel; toggling Enabled resets its
    ''' interval, so a run of resizes redraws the buttons once after it stops.
    ''' </summary>
    Private Sub ucThumbnail_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.TableLayoutPanel1.ColumnStyles(2).Width <> 2 Then Me.TableLayoutPanel1.ColumnStyles(2).Width = 2
        If Me.TableLayoutPanel2.ColumnStyles(2).Width <> 2 Then Me.TableLayoutPanel2.ColumnStyles(2).Width = 2
        If Me.TableLayoutPanel1.ColumnStyles(0).Width <> _VerticalMenuWidth Then Me.TableLayoutPanel1.ColumnStyles(0).Width = _VerticalMenuWidth
        If Me.TableLayoutPanel2.ColumnStyles(0).Width <> _VerticalMenuWidth Then Me.TableLayoutPanel2.ColumnStyles(0).Width = _VerticalMenuWidth
        Me.TimerRefreshRightPanel.Enabled = False
        Me.TimerRefreshRightPanel.Enabled = True
    End Sub

    ''' <summary>
    ''' Asks before deleting the selected category, with No as the default button. Attributes are
    ''' reset first so read-only files do not block deletion; files then go to the recycle bin one
    ''' by one, and the folder with anything left in it is deleted outright. Errors are shown in a
    ''' message box; answering No returns before the grid refresh.
    ''' </summary>
    Private Sub btnCatClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCatClear.Click
        Try
            ' CreateSubdirectory here only resolves the selected name to its folder; with no
            ' selected row, the index fails and the error is shown.
            Dim di As DirectoryInfo = Me._BaseDirectory.CreateSubdirectory(Me.dgvCategories.SelectedRows(0).Cells("dgvCategorie").Value.ToString)
            Dim Re As DialogResult = MessageBox.Show("Kategorie Löschen? " & vbCrLf & di.Name, "Löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            If Re = Windows.Forms.DialogResult.No Then Exit Sub
            SetAttributes(di.FullName)
            Dim Fi As FileInfo
            Try
                For Each Fi In di.GetFiles()
                    My.Computer.FileSystem.DeleteFile(Fi.FullName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                Next
            Catch ex As Exception
            End Try

            My.Computer.FileSystem.DeleteDirectory(di.FullName, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Catch ex As Exception
            MessageBox.Show("Error in btnCatClear: " & ex.Message)
        End Try
        RefreshCat()
    End Sub

    Private Sub DebugOut(ByVal Msg As String)
        System.Diagnostics.Debug.WriteLine(Msg)
    End Sub

    ''' <summary>
    ''' Walks the folder tree depth-first, setting every file to Normal and every subfolder to
    ''' Directory alone, which clears flags such as ReadOnly and Hidden; items that refuse are
    ''' logged and skipped.
    ''' </summary>
    Private Sub SetAttributes(ByVal directory As String)
        For Each fileItem As String In My.Computer.FileSystem.GetFiles(directory)
            Try
                My.Computer.FileSystem.GetFileInfo(fileItem).Attributes = _
                  IO.FileAttributes.Normal
            Catch ex As Exception
                DebugOut("Could not set attributes on file: " & fileItem)
            End Try
        Next

        For Each dirItem As String In My.Computer.FileSystem.GetDirectories(directory)
            Try
                My.Computer.FileSystem.GetFileInfo(dirItem).Attributes = _
                  IO.FileAttributes.Directory
            Catch ex As Exception
                DebugOut("Could not set attributes on directory: " & dirItem)
            End Try

            SetAttributes(dirItem)
        Next

    End Sub

    ''' <summary>
    ''' Collects the FileInfo of every selected thumbnail, lists the paths in a confirmation with No
    ''' as the default, and sends each file to the recycle bin, ignoring single failures. The list
    ''' is reloaded afterwards, except when the answer is No, which returns first.
    ''' </summary>
    Private Sub btnImgClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImgClear.Click
        Try
            Dim Infos As New List(Of FileInfo)
            Dim sbAsked As New System.Text.StringBuilder
            Dim Lvi As ListViewItem
            For Each Lvi In lvImages.SelectedItems
                Try
                    Infos.Add(CType(Lvi.Tag, FileInfo))
                    sbAsked.AppendLine(Infos(Infos.Count - 1).FullName)
                Catch ex As Exception
                End Try
            Next
            Dim Re As DialogResult = MessageBox.Show("Bild(er) Löschen? " & vbCrLf & sbAsked.ToString, "Löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            If Re = Windows.Forms.DialogResult.No Then Exit Sub
            Dim fi As FileInfo
            For Each fi In Infos
                Try
                    My.Computer.FileSystem.DeleteFile(fi.FullName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
            MessageBox.Show("Error in btnImgClear: " & ex.Message)
        End Try
        RefreshImages()
    End Sub

    Private Sub lvImages_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvImages.ItemSelectionChanged
        ' Any selection change, deselection included, closes the editor, because fEditor_OnEndEdit
        ' saves to whichever image is selected at that moment.
        If Not fEditor Is Nothing Then fEditor.Close() : fEditor.Dispose() : fEditor = Nothing
        If Not e.IsSelected Then Exit Sub

        Try
            Dim Lvi As ListViewItem = e.Item
            Dim fi As FileInfo = CType(Lvi.Tag, FileInfo)
            RaiseEvent OnImageClick(fi)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Replaces any open editor and fills it from the text file named after the selected image plus
    ''' ".txt", such as "a.jpg.txt", read as UTF-16. With no image selected, the error is swallowed
    ''' after the editor is shown and its save handler attached, so it stays open, empty and
    ''' untitled.
    ''' </summary>
    Private Sub btnEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditor.Click
        If Not fEditor Is Nothing Then fEditor.Close() : fEditor.Dispose()
        fEditor = New frmEditor
        fEditor.Show()
        Dim sReadfile As String = ""
        Dim fi As FileInfo
        Try
            AddHandler fEditor.OnEndEdit, AddressOf fEditor_OnEndEdit
            fi = CType(lvImages.SelectedItems(0).Tag, FileInfo)
            fi = New FileInfo(fi.FullName & ".txt")
            If fi.Exists Then sReadfile = My.Computer.FileSystem.ReadAllText(fi.FullName, System.Text.Encoding.Unicode)
            fEditor.Text = " Feedback "
            fEditor.MessageRtb = sReadfile
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the text to the sidecar of the image selected at save time, replacing earlier
    ''' content, in the same UTF-16 encoding that btnEditor_Click reads; the placeholder path only
    ''' appears in the error message if the failure comes before it is replaced.
    ''' </summary>
    Private Sub fEditor_OnEndEdit(ByVal value As String)
        Dim fi As FileInfo = New FileInfo("noname.txt")
        Try
            If lvImages.SelectedItems.Count = 0 Then Exit Sub
            If lvImages.SelectedItems(0).Tag Is Nothing Then Exit Sub
            fi = CType(lvImages.SelectedItems(0).Tag, FileInfo)
            fi = New FileInfo(fi.FullName & ".txt")

            My.Computer.FileSystem.WriteAllText(fi.FullName, value, False, System.Text.Encoding.Unicode)
        Catch ex As Exception
            MessageBox.Show("Error while saving file! " & vbCrLf & ex.Message & vbCrLf & fi.FullName)
        End Try
    End Sub

    ''' <summary>
    ''' Feeds key tokens into the visible editor: "RET" becomes a line break and is appended, "CLR"
    ''' empties the message, "&lt;" removes the last character, and any other text is appended.
    ''' Returns True only when text was appended; no visible editor, "CLR" and "&lt;" give False,
    ''' and "&lt;" on an empty message is ignored.
    ''' </summary>
    Public Function Key(ByVal value As String) As Boolean
        If fEditor Is Nothing Then Return False
        If Not fEditor.Visible Then Return False

        If value = "RET" Then value = vbCrLf
        If value = "CLR" Then
            fEditor.Message = ""
        ElseIf value = "<" Then
            Try
                fEditor.Message = fEditor.Message.Substring(0, fEditor.Message.Length - 1)
            Catch ex As Exception
            End Try
        Else
            fEditor.Message &= value
            Return True
        End If
    End Function

    ''' <summary>
    ''' One-shot, so each restart from ucThumbnail_Resize leads to a single redraw.
    ''' </summary>
    Private Sub TimerRefreshRightPanel_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRefreshRightPanel.Tick
        TimerRefreshRightPanel.Enabled = False
        CreateAndResizeBackgroundImage()
    End Sub

End Class
