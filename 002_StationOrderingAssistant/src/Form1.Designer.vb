Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents dsStationOrdering As System.Data.DataSet
    Friend WithEvents dtStationOrdering As System.Data.DataTable
    Friend WithEvents dcStation As System.Data.DataColumn
    Friend WithEvents dcTime As System.Data.DataColumn
    Friend WithEvents dcDistance As System.Data.DataColumn
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGrid As System.Windows.Forms.MenuItem
    Friend WithEvents FlexGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnCopyToClipboard As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents cmbStnLocations As System.Windows.Forms.ComboBox
    Friend WithEvents btnStnOrdering As System.Windows.Forms.Button
    Friend WithEvents txtStnOrdering As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbLocations As System.Windows.Forms.ComboBox
    Friend WithEvents btnFindLocation As System.Windows.Forms.Button
    Friend WithEvents btnNewSearch As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents mnuText As System.Windows.Forms.MenuItem
    Friend WithEvents DataColumn1 As System.Data.DataColumn
    Friend WithEvents DataColumn2 As System.Data.DataColumn
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuOptions = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.mnuGrid = New System.Windows.Forms.MenuItem
        Me.mnuText = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.dsStationOrdering = New System.Data.DataSet
        Me.dtStationOrdering = New System.Data.DataTable
        Me.dcStation = New System.Data.DataColumn
        Me.dcTime = New System.Data.DataColumn
        Me.dcDistance = New System.Data.DataColumn
        Me.DataColumn1 = New System.Data.DataColumn
        Me.DataColumn2 = New System.Data.DataColumn
        Me.FlexGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnCopyToClipboard = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtLocation = New System.Windows.Forms.TextBox
        Me.cmbStnLocations = New System.Windows.Forms.ComboBox
        Me.btnStnOrdering = New System.Windows.Forms.Button
        Me.txtStnOrdering = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbLocations = New System.Windows.Forms.ComboBox
        Me.btnFindLocation = New System.Windows.Forms.Button
        Me.btnNewSearch = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dsStationOrdering, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtStationOrdering, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuOptions, Me.mnuView, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 0
        Me.mnuExit.Text = "&Exit"
        '
        'mnuOptions
        '
        Me.mnuOptions.Index = 1
        Me.mnuOptions.Text = "&Options"
        '
        'mnuView
        '
        Me.mnuView.Index = 2
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuGrid, Me.mnuText})
        Me.mnuView.Text = "&View"
        '
        'mnuGrid
        '
        Me.mnuGrid.Index = 0
        Me.mnuGrid.Text = "&Grid"
        '
        'mnuText
        '
        Me.mnuText.Index = 1
        Me.mnuText.Text = "&Text"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 3
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAbout})
        Me.mnuHelp.Text = "&Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 0
        Me.mnuAbout.Text = "&About"
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 473)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(680, 16)
        Me.StatusBar.TabIndex = 13
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 650
        '
        'dsStationOrdering
        '
        Me.dsStationOrdering.DataSetName = "StationOrdering"
        Me.dsStationOrdering.Locale = New System.Globalization.CultureInfo("en-US")
        Me.dsStationOrdering.Tables.AddRange(New System.Data.DataTable() {Me.dtStationOrdering})
        '
        'dtStationOrdering
        '
        Me.dtStationOrdering.Columns.AddRange(New System.Data.DataColumn() {Me.dcStation, Me.dcTime, Me.dcDistance, Me.DataColumn1, Me.DataColumn2})
        Me.dtStationOrdering.TableName = "StationOrdering"
        '
        'dcStation
        '
        Me.dcStation.ColumnName = "Station"
        '
        'dcTime
        '
        Me.dcTime.ColumnName = "Time"
        '
        'dcDistance
        '
        Me.dcDistance.ColumnName = "Distance"
        '
        'DataColumn1
        '
        Me.DataColumn1.ColumnName = "Route"
        '
        'DataColumn2
        '
        Me.DataColumn2.ColumnName = "Location"
        '
        'FlexGrid
        '
        Me.FlexGrid.ColumnInfo = resources.GetString("FlexGrid.ColumnInfo")
        Me.FlexGrid.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FlexGrid.Location = New System.Drawing.Point(140, 192)
        Me.FlexGrid.Name = "FlexGrid"
        Me.FlexGrid.Size = New System.Drawing.Size(336, 277)
        Me.FlexGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection(resources.GetString("FlexGrid.Styles"))
        Me.FlexGrid.TabIndex = 14
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(672, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'btnCopyToClipboard
        '
        Me.btnCopyToClipboard.Location = New System.Drawing.Point(507, 192)
        Me.btnCopyToClipboard.Name = "btnCopyToClipboard"
        Me.btnCopyToClipboard.Size = New System.Drawing.Size(155, 20)
        Me.btnCopyToClipboard.TabIndex = 11
        Me.btnCopyToClipboard.Text = "Copy to clipboard"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Station Odering:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Find location:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtLocation
        '
        Me.txtLocation.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtLocation.Location = New System.Drawing.Point(140, 108)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(336, 20)
        Me.txtLocation.TabIndex = 3
        '
        'cmbStnLocations
        '
        Me.cmbStnLocations.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbStnLocations.ItemHeight = 13
        Me.cmbStnLocations.Location = New System.Drawing.Point(140, 69)
        Me.cmbStnLocations.Name = "cmbStnLocations"
        Me.cmbStnLocations.Size = New System.Drawing.Size(336, 21)
        Me.cmbStnLocations.TabIndex = 1
        '
        'btnStnOrdering
        '
        Me.btnStnOrdering.Location = New System.Drawing.Point(507, 146)
        Me.btnStnOrdering.Name = "btnStnOrdering"
        Me.btnStnOrdering.Size = New System.Drawing.Size(155, 20)
        Me.btnStnOrdering.TabIndex = 7
        Me.btnStnOrdering.Text = "Generate Station Ordering"
        '
        'txtStnOrdering
        '
        Me.txtStnOrdering.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStnOrdering.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtStnOrdering.Location = New System.Drawing.Point(140, 192)
        Me.txtStnOrdering.Multiline = True
        Me.txtStnOrdering.Name = "txtStnOrdering"
        Me.txtStnOrdering.ReadOnly = True
        Me.txtStnOrdering.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtStnOrdering.Size = New System.Drawing.Size(336, 277)
        Me.txtStnOrdering.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 20)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Station Location Set:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbLocations
        '
        Me.cmbLocations.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbLocations.ItemHeight = 13
        Me.cmbLocations.Location = New System.Drawing.Point(140, 146)
        Me.cmbLocations.Name = "cmbLocations"
        Me.cmbLocations.Size = New System.Drawing.Size(336, 21)
        Me.cmbLocations.TabIndex = 6
        '
        'btnFindLocation
        '
        Me.btnFindLocation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindLocation.Location = New System.Drawing.Point(507, 108)
        Me.btnFindLocation.Name = "btnFindLocation"
        Me.btnFindLocation.Size = New System.Drawing.Size(155, 20)
        Me.btnFindLocation.TabIndex = 4
        Me.btnFindLocation.Text = "Find Location"
        '
        'btnNewSearch
        '
        Me.btnNewSearch.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnNewSearch.Location = New System.Drawing.Point(507, 239)
        Me.btnNewSearch.Name = "btnNewSearch"
        Me.btnNewSearch.Size = New System.Drawing.Size(155, 20)
        Me.btnNewSearch.TabIndex = 12
        Me.btnNewSearch.Text = "New Search"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 146)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Select location:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'C1Sizer1
        '
        Me.C1Sizer1.AllowDrop = True
        Me.C1Sizer1.Controls.Add(Me.FlexGrid)
        Me.C1Sizer1.Controls.Add(Me.PictureBox1)
        Me.C1Sizer1.Controls.Add(Me.btnCopyToClipboard)
        Me.C1Sizer1.Controls.Add(Me.Label3)
        Me.C1Sizer1.Controls.Add(Me.Label1)
        Me.C1Sizer1.Controls.Add(Me.txtLocation)
        Me.C1Sizer1.Controls.Add(Me.cmbStnLocations)
        Me.C1Sizer1.Controls.Add(Me.btnStnOrdering)
        Me.C1Sizer1.Controls.Add(Me.txtStnOrdering)
        Me.C1Sizer1.Controls.Add(Me.Label4)
        Me.C1Sizer1.Controls.Add(Me.cmbLocations)
        Me.C1Sizer1.Controls.Add(Me.btnFindLocation)
        Me.C1Sizer1.Controls.Add(Me.btnNewSearch)
        Me.C1Sizer1.Controls.Add(Me.Label2)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = resources.GetString("C1Sizer1.GridDefinition")
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 0)
        Me.C1Sizer1.Name = "C1Sizer1"
        Me.C1Sizer1.Size = New System.Drawing.Size(680, 473)
        Me.C1Sizer1.TabIndex = 14
        Me.C1Sizer1.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(680, 489)
        Me.Controls.Add(Me.C1Sizer1)
        Me.Controls.Add(Me.StatusBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Station Ordering Assistant"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dsStationOrdering, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtStationOrdering, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.C1Sizer1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
