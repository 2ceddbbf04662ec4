<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Getmap
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Getmap))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnNorthWest = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnSouthWest = New System.Windows.Forms.Button()
        Me.ddPhoto = New System.Windows.Forms.ComboBox()
        Me.ddZoom = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.btnGetMap = New System.Windows.Forms.Button()
        Me.btnWest = New System.Windows.Forms.Button()
        Me.btnNorth = New System.Windows.Forms.Button()
        Me.btnEast = New System.Windows.Forms.Button()
        Me.btnSouth = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ValdeRix = New ValdeRix.DataSet1()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnNorthEast = New System.Windows.Forms.Button()
        Me.btnSouthEast = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValdeRix, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Location = New System.Drawing.Point(27, -4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(537, 530)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.PictureBox10)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.btnNorthWest)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.btnSouthWest)
        Me.GroupBox1.Controls.Add(Me.ddPhoto)
        Me.GroupBox1.Controls.Add(Me.ddZoom)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtCountry)
        Me.GroupBox1.Controls.Add(Me.txtState)
        Me.GroupBox1.Controls.Add(Me.txtCity)
        Me.GroupBox1.Controls.Add(Me.btnGetMap)
        Me.GroupBox1.Location = New System.Drawing.Point(-1, -4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(171, 598)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox10.Image = Global.ValdeRix.My.Resources.Resources.Speaker
        Me.PictureBox10.Location = New System.Drawing.Point(7, 16)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 14
        Me.PictureBox10.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 190)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Type"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 163)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Zoom"
        '
        'btnNorthWest
        '
        Me.btnNorthWest.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNorthWest.BackColor = System.Drawing.Color.Transparent
        Me.btnNorthWest.FlatAppearance.BorderSize = 0
        Me.btnNorthWest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNorthWest.Image = Global.ValdeRix.My.Resources.Resources.ArrowNorthwest
        Me.btnNorthWest.Location = New System.Drawing.Point(43, -60)
        Me.btnNorthWest.Name = "btnNorthWest"
        Me.btnNorthWest.Size = New System.Drawing.Size(26, 22)
        Me.btnNorthWest.TabIndex = 10
        Me.btnNorthWest.UseVisualStyleBackColor = False
        Me.btnNorthWest.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(55, 243)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 23)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "Save Map"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnSouthWest
        '
        Me.btnSouthWest.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSouthWest.BackColor = System.Drawing.Color.Transparent
        Me.btnSouthWest.FlatAppearance.BorderSize = 0
        Me.btnSouthWest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSouthWest.Image = Global.ValdeRix.My.Resources.Resources.ArrowSouthWest
        Me.btnSouthWest.Location = New System.Drawing.Point(44, 480)
        Me.btnSouthWest.Name = "btnSouthWest"
        Me.btnSouthWest.Size = New System.Drawing.Size(26, 22)
        Me.btnSouthWest.TabIndex = 9
        Me.btnSouthWest.UseVisualStyleBackColor = False
        Me.btnSouthWest.Visible = False
        '
        'ddPhoto
        '
        Me.ddPhoto.FormattingEnabled = True
        Me.ddPhoto.Location = New System.Drawing.Point(55, 187)
        Me.ddPhoto.Name = "ddPhoto"
        Me.ddPhoto.Size = New System.Drawing.Size(100, 21)
        Me.ddPhoto.TabIndex = 8
        '
        'ddZoom
        '
        Me.ddZoom.FormattingEnabled = True
        Me.ddZoom.Location = New System.Drawing.Point(55, 160)
        Me.ddZoom.Name = "ddZoom"
        Me.ddZoom.Size = New System.Drawing.Size(100, 21)
        Me.ddZoom.TabIndex = 7
        Me.ddZoom.Text = "scale4m"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Country"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "State"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "City"
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(55, 68)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.ReadOnly = True
        Me.txtCountry.Size = New System.Drawing.Size(100, 20)
        Me.txtCountry.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCountry, "If you know of a service that can be used to find maps outisde of the USA Please " & _
                "contact us at info@mapsupport.example or post it on the forums at www.mapsupport.example")
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(55, 42)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(100, 20)
        Me.txtState.TabIndex = 2
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(55, 16)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(100, 20)
        Me.txtCity.TabIndex = 1
        '
        'btnGetMap
        '
        Me.btnGetMap.Location = New System.Drawing.Point(55, 214)
        Me.btnGetMap.Name = "btnGetMap"
        Me.btnGetMap.Size = New System.Drawing.Size(100, 23)
        Me.btnGetMap.TabIndex = 0
        Me.btnGetMap.Text = "Get Map"
        Me.btnGetMap.UseVisualStyleBackColor = True
        '
        'btnWest
        '
        Me.btnWest.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnWest.BackColor = System.Drawing.Color.Transparent
        Me.btnWest.FlatAppearance.BorderSize = 0
        Me.btnWest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnWest.Image = Global.ValdeRix.My.Resources.Resources.ArrowLeft
        Me.btnWest.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnWest.Location = New System.Drawing.Point(176, 267)
        Me.btnWest.Name = "btnWest"
        Me.btnWest.Size = New System.Drawing.Size(26, 22)
        Me.btnWest.TabIndex = 2
        Me.btnWest.UseVisualStyleBackColor = False
        Me.btnWest.Visible = False
        '
        'btnNorth
        '
        Me.btnNorth.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnNorth.BackColor = System.Drawing.Color.Transparent
        Me.btnNorth.FlatAppearance.BorderSize = 0
        Me.btnNorth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNorth.Image = Global.ValdeRix.My.Resources.Resources.Arrowup
        Me.btnNorth.Location = New System.Drawing.Point(297, 6)
        Me.btnNorth.Name = "btnNorth"
        Me.btnNorth.Size = New System.Drawing.Size(26, 22)
        Me.btnNorth.TabIndex = 3
        Me.btnNorth.UseVisualStyleBackColor = False
        Me.btnNorth.Visible = False
        '
        'btnEast
        '
        Me.btnEast.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnEast.BackColor = System.Drawing.Color.Transparent
        Me.btnEast.FlatAppearance.BorderSize = 0
        Me.btnEast.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEast.Image = Global.ValdeRix.My.Resources.Resources.ArrowRight
        Me.btnEast.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEast.Location = New System.Drawing.Point(438, 267)
        Me.btnEast.Name = "btnEast"
        Me.btnEast.Size = New System.Drawing.Size(26, 22)
        Me.btnEast.TabIndex = 4
        Me.btnEast.UseVisualStyleBackColor = False
        Me.btnEast.Visible = False
        '
        'btnSouth
        '
        Me.btnSouth.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSouth.BackColor = System.Drawing.Color.Transparent
        Me.btnSouth.FlatAppearance.BorderSize = 0
        Me.btnSouth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSouth.Image = Global.ValdeRix.My.Resources.Resources.ArrowDown
        Me.btnSouth.Location = New System.Drawing.Point(297, 479)
        Me.btnSouth.Name = "btnSouth"
        Me.btnSouth.Size = New System.Drawing.Size(26, 22)
        Me.btnSouth.TabIndex = 5
        Me.btnSouth.UseVisualStyleBackColor = False
        Me.btnSouth.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(231, 295)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(495, 23)
        Me.ProgressBar1.TabIndex = 8
        Me.ProgressBar1.Visible = False
        '
        'ValdeRix
        '
        Me.ValdeRix.DataSetName = "DataSet1"
        Me.ValdeRix.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'btnNorthEast
        '
        Me.btnNorthEast.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNorthEast.BackColor = System.Drawing.Color.Transparent
        Me.btnNorthEast.FlatAppearance.BorderSize = 0
        Me.btnNorthEast.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNorthEast.Image = Global.ValdeRix.My.Resources.Resources.ArrowNorthEast
        Me.btnNorthEast.Location = New System.Drawing.Point(571, -62)
        Me.btnNorthEast.Name = "btnNorthEast"
        Me.btnNorthEast.Size = New System.Drawing.Size(26, 22)
        Me.btnNorthEast.TabIndex = 11
        Me.btnNorthEast.UseVisualStyleBackColor = False
        Me.btnNorthEast.Visible = False
        '
        'btnSouthEast
        '
        Me.btnSouthEast.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSouthEast.BackColor = System.Drawing.Color.Transparent
        Me.btnSouthEast.FlatAppearance.BorderSize = 0
        Me.btnSouthEast.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSouthEast.Image = Global.ValdeRix.My.Resources.Resources.ArrowSouthEast
        Me.btnSouthEast.Location = New System.Drawing.Point(568, 476)
        Me.btnSouthEast.Name = "btnSouthEast"
        Me.btnSouthEast.Size = New System.Drawing.Size(26, 22)
        Me.btnSouthEast.TabIndex = 12
        Me.btnSouthEast.UseVisualStyleBackColor = False
        Me.btnSouthEast.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Black
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(412, 144)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(182, 42)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Loading..."
        Me.Label6.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(96, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "or"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 116)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Tag = ""
        Me.Label8.Text = "Latitude"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(1, 140)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Longitude"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(55, 113)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 18
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(55, 137)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 19
        '
        'Getmap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(806, 593)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnSouthEast)
        Me.Controls.Add(Me.btnNorthEast)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnSouth)
        Me.Controls.Add(Me.btnEast)
        Me.Controls.Add(Me.btnNorth)
        Me.Controls.Add(Me.btnWest)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Getmap"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ValdeRix Deer Mapping"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValdeRix, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents btnGetMap As System.Windows.Forms.Button
    Friend WithEvents ddPhoto As System.Windows.Forms.ComboBox
    Friend WithEvents ddZoom As System.Windows.Forms.ComboBox
    Friend WithEvents btnWest As System.Windows.Forms.Button
    Friend WithEvents btnNorth As System.Windows.Forms.Button
    Friend WithEvents btnEast As System.Windows.Forms.Button
    Friend WithEvents btnSouth As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ValdeRix As ValdeRix.DataSet1
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnSouthWest As System.Windows.Forms.Button
    Friend WithEvents btnNorthWest As System.Windows.Forms.Button
    Friend WithEvents btnNorthEast As System.Windows.Forms.Button
    Friend WithEvents btnSouthEast As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
