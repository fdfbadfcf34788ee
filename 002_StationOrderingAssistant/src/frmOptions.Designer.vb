<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents rbTime As System.Windows.Forms.RadioButton
    Friend WithEvents rbDistance As System.Windows.Forms.RadioButton
    Friend WithEvents rbStation As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents nudInterstate As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLimited As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudOther As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudArterial As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudStreets As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOptions))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.rbTime = New System.Windows.Forms.RadioButton
        Me.rbDistance = New System.Windows.Forms.RadioButton
        Me.rbStation = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.nudInterstate = New System.Windows.Forms.NumericUpDown
        Me.btnReset = New System.Windows.Forms.Button
        Me.nudLimited = New System.Windows.Forms.NumericUpDown
        Me.nudOther = New System.Windows.Forms.NumericUpDown
        Me.nudArterial = New System.Windows.Forms.NumericUpDown
        Me.nudStreets = New System.Windows.Forms.NumericUpDown
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label6 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider
        CType(Me.nudInterstate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLimited, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOther, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudArterial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudStreets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(424, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'rbTime
        '
        Me.rbTime.Location = New System.Drawing.Point(24, 40)
        Me.rbTime.Name = "rbTime"
        Me.rbTime.TabIndex = 0
        Me.rbTime.Text = "Time"
        '
        'rbDistance
        '
        Me.rbDistance.Location = New System.Drawing.Point(24, 64)
        Me.rbDistance.Name = "rbDistance"
        Me.rbDistance.TabIndex = 1
        Me.rbDistance.Text = "Distance"
        '
        'rbStation
        '
        Me.rbStation.Location = New System.Drawing.Point(24, 88)
        Me.rbStation.Name = "rbStation"
        Me.rbStation.TabIndex = 2
        Me.rbStation.Text = "Station"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 24)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Interstate highways:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 24)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Limited-access highways:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 24)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Other highways:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(144, 24)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Arterial roads:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(144, 24)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Streets:"
        '
        'nudInterstate
        '
        Me.nudInterstate.Location = New System.Drawing.Point(176, 16)
        Me.nudInterstate.Name = "nudInterstate"
        Me.nudInterstate.Size = New System.Drawing.Size(64, 20)
        Me.nudInterstate.TabIndex = 15
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(288, 16)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(96, 24)
        Me.btnReset.TabIndex = 16
        Me.btnReset.Text = "Reset to default"
        '
        'nudLimited
        '
        Me.nudLimited.Location = New System.Drawing.Point(176, 48)
        Me.nudLimited.Name = "nudLimited"
        Me.nudLimited.Size = New System.Drawing.Size(64, 20)
        Me.nudLimited.TabIndex = 17
        '
        'nudOther
        '
        Me.nudOther.Location = New System.Drawing.Point(176, 80)
        Me.nudOther.Name = "nudOther"
        Me.nudOther.Size = New System.Drawing.Size(64, 20)
        Me.nudOther.TabIndex = 18
        '
        'nudArterial
        '
        Me.nudArterial.Location = New System.Drawing.Point(176, 112)
        Me.nudArterial.Name = "nudArterial"
        Me.nudArterial.Size = New System.Drawing.Size(64, 20)
        Me.nudArterial.TabIndex = 19
        '
        'nudStreets
        '
        Me.nudStreets.Location = New System.Drawing.Point(176, 144)
        Me.nudStreets.Name = "nudStreets"
        Me.nudStreets.Size = New System.Drawing.Size(64, 20)
        Me.nudStreets.TabIndex = 20
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(336, 344)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 56)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(408, 280)
        Me.TabControl1.TabIndex = 19
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.rbTime)
        Me.TabPage1.Controls.Add(Me.rbStation)
        Me.TabPage1.Controls.Add(Me.rbDistance)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(400, 254)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Sorting"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(160, 16)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Sort station ordering output by:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.btnReset)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.nudStreets)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.nudInterstate)
        Me.TabPage2.Controls.Add(Me.nudArterial)
        Me.TabPage2.Controls.Add(Me.nudOther)
        Me.TabPage2.Controls.Add(Me.nudLimited)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(400, 254)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Driving Speeds"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(288, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 48)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Enter your average driving speeds in mph."
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(248, 344)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.TabIndex = 20
        Me.btnOK.Text = "OK"
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'frmOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(424, 373)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmOptions"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Station Ordering Assistant Options"
        CType(Me.nudInterstate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLimited, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOther, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudArterial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudStreets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
