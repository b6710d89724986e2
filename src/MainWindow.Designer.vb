<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainWindow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainWindow))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.LabelGearModule = New System.Windows.Forms.Label()
        Me.TextBoxSunGearTeeth = New System.Windows.Forms.TextBox()
        Me.Labelmm1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelGear1Points = New System.Windows.Forms.Label()
        Me.TextBoxGearPoints = New System.Windows.Forms.TextBox()
        Me.LabelNumberPlanets = New System.Windows.Forms.Label()
        Me.TextBoxModule = New System.Windows.Forms.TextBox()
        Me.TextBoxPlanetGearTeeth = New System.Windows.Forms.TextBox()
        Me.LabelGear1Teeth = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxInternalGearTeeth = New System.Windows.Forms.TextBox()
        Me.TextBoxNumberPlanets = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Check3 = New System.Windows.Forms.Label()
        Me.Check2 = New System.Windows.Forms.Label()
        Me.ButtonDraw = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ButtonDirectory = New System.Windows.Forms.Button()
        Me.TextBoxDirectory = New System.Windows.Forms.TextBox()
        Me.LabelFileName = New System.Windows.Forms.Label()
        Me.TextBoxFileName = New System.Windows.Forms.TextBox()
        Me.LabelDirectory = New System.Windows.Forms.Label()
        Me.ButtonSaveDXF = New System.Windows.Forms.Button()
        Me.TextBoxInternalGearPoints = New System.Windows.Forms.TextBox()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Controls.Add(Me.ButtonDraw)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(220, 370)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Planetary Gear"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.LabelGearModule)
        Me.GroupBox5.Controls.Add(Me.TextBoxSunGearTeeth)
        Me.GroupBox5.Controls.Add(Me.Labelmm1)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.LabelGear1Points)
        Me.GroupBox5.Controls.Add(Me.TextBoxGearPoints)
        Me.GroupBox5.Controls.Add(Me.LabelNumberPlanets)
        Me.GroupBox5.Controls.Add(Me.TextBoxModule)
        Me.GroupBox5.Controls.Add(Me.TextBoxPlanetGearTeeth)
        Me.GroupBox5.Controls.Add(Me.LabelGear1Teeth)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.TextBoxInternalGearTeeth)
        Me.GroupBox5.Controls.Add(Me.TextBoxNumberPlanets)
        Me.GroupBox5.ForeColor = System.Drawing.Color.Black
        Me.GroupBox5.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(207, 200)
        Me.GroupBox5.TabIndex = 9
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Input Data"
        '
        'LabelGearModule
        '
        Me.LabelGearModule.AutoSize = True
        Me.LabelGearModule.Location = New System.Drawing.Point(6, 28)
        Me.LabelGearModule.Name = "LabelGearModule"
        Me.LabelGearModule.Size = New System.Drawing.Size(42, 13)
        Me.LabelGearModule.TabIndex = 4
        Me.LabelGearModule.Text = "Module"
        '
        'TextBoxSunGearTeeth
        '
        Me.TextBoxSunGearTeeth.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxSunGearTeeth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSunGearTeeth.Enabled = False
        Me.TextBoxSunGearTeeth.Location = New System.Drawing.Point(131, 168)
        Me.TextBoxSunGearTeeth.Name = "TextBoxSunGearTeeth"
        Me.TextBoxSunGearTeeth.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxSunGearTeeth.TabIndex = 2
        Me.TextBoxSunGearTeeth.Text = "10"
        '
        'Labelmm1
        '
        Me.Labelmm1.AutoSize = True
        Me.Labelmm1.Location = New System.Drawing.Point(180, 28)
        Me.Labelmm1.Name = "Labelmm1"
        Me.Labelmm1.Size = New System.Drawing.Size(23, 13)
        Me.Labelmm1.TabIndex = 5
        Me.Labelmm1.Text = "mm"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 170)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Teeth sun gear"
        '
        'LabelGear1Points
        '
        Me.LabelGear1Points.AutoSize = True
        Me.LabelGear1Points.Location = New System.Drawing.Point(6, 82)
        Me.LabelGear1Points.Name = "LabelGear1Points"
        Me.LabelGear1Points.Size = New System.Drawing.Size(98, 13)
        Me.LabelGear1Points.TabIndex = 6
        Me.LabelGear1Points.Text = "Segments per flank"
        '
        'TextBoxGearPoints
        '
        Me.TextBoxGearPoints.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxGearPoints.Location = New System.Drawing.Point(131, 80)
        Me.TextBoxGearPoints.Name = "TextBoxGearPoints"
        Me.TextBoxGearPoints.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxGearPoints.TabIndex = 6
        Me.TextBoxGearPoints.Text = "100"
        '
        'LabelNumberPlanets
        '
        Me.LabelNumberPlanets.AutoSize = True
        Me.LabelNumberPlanets.Location = New System.Drawing.Point(6, 56)
        Me.LabelNumberPlanets.Name = "LabelNumberPlanets"
        Me.LabelNumberPlanets.Size = New System.Drawing.Size(93, 13)
        Me.LabelNumberPlanets.TabIndex = 10
        Me.LabelNumberPlanets.Text = "Number of planets"
        '
        'TextBoxModule
        '
        Me.TextBoxModule.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxModule.Location = New System.Drawing.Point(131, 26)
        Me.TextBoxModule.Name = "TextBoxModule"
        Me.TextBoxModule.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxModule.TabIndex = 3
        Me.TextBoxModule.Text = "10"
        '
        'TextBoxPlanetGearTeeth
        '
        Me.TextBoxPlanetGearTeeth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPlanetGearTeeth.Location = New System.Drawing.Point(131, 142)
        Me.TextBoxPlanetGearTeeth.Name = "TextBoxPlanetGearTeeth"
        Me.TextBoxPlanetGearTeeth.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxPlanetGearTeeth.TabIndex = 2
        Me.TextBoxPlanetGearTeeth.Text = "3"
        '
        'LabelGear1Teeth
        '
        Me.LabelGear1Teeth.AutoSize = True
        Me.LabelGear1Teeth.Location = New System.Drawing.Point(6, 118)
        Me.LabelGear1Teeth.Name = "LabelGear1Teeth"
        Me.LabelGear1Teeth.Size = New System.Drawing.Size(96, 13)
        Me.LabelGear1Teeth.TabIndex = 1
        Me.LabelGear1Teeth.Text = "Teeth internal gear"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Teeth planet gear"
        '
        'TextBoxInternalGearTeeth
        '
        Me.TextBoxInternalGearTeeth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxInternalGearTeeth.Location = New System.Drawing.Point(131, 116)
        Me.TextBoxInternalGearTeeth.Name = "TextBoxInternalGearTeeth"
        Me.TextBoxInternalGearTeeth.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxInternalGearTeeth.TabIndex = 2
        Me.TextBoxInternalGearTeeth.Text = "-50"
        '
        'TextBoxNumberPlanets
        '
        Me.TextBoxNumberPlanets.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNumberPlanets.Location = New System.Drawing.Point(131, 54)
        Me.TextBoxNumberPlanets.Name = "TextBoxNumberPlanets"
        Me.TextBoxNumberPlanets.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxNumberPlanets.TabIndex = 9
        Me.TextBoxNumberPlanets.Text = "1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Check3)
        Me.GroupBox1.Controls.Add(Me.Check2)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(6, 225)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(208, 78)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Checks"
        '
        'Check3
        '
        Me.Check3.AutoSize = True
        Me.Check3.Location = New System.Drawing.Point(18, 50)
        Me.Check3.Name = "Check3"
        Me.Check3.Size = New System.Drawing.Size(67, 13)
        Me.Check3.TabIndex = 9
        Me.Check3.Text = "                    "
        '
        'Check2
        '
        Me.Check2.AutoSize = True
        Me.Check2.Location = New System.Drawing.Point(18, 25)
        Me.Check2.Name = "Check2"
        Me.Check2.Size = New System.Drawing.Size(67, 13)
        Me.Check2.TabIndex = 0
        Me.Check2.Text = "                    "
        '
        'ButtonDraw
        '
        Me.ButtonDraw.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonDraw.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDraw.Location = New System.Drawing.Point(6, 309)
        Me.ButtonDraw.Name = "ButtonDraw"
        Me.ButtonDraw.Size = New System.Drawing.Size(208, 49)
        Me.ButtonDraw.TabIndex = 3
        Me.ButtonDraw.Text = "Recalculate"
        Me.ButtonDraw.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ButtonDirectory)
        Me.GroupBox4.Controls.Add(Me.TextBoxDirectory)
        Me.GroupBox4.Controls.Add(Me.LabelFileName)
        Me.GroupBox4.Controls.Add(Me.TextBoxFileName)
        Me.GroupBox4.Controls.Add(Me.LabelDirectory)
        Me.GroupBox4.Controls.Add(Me.ButtonSaveDXF)
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(12, 388)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(220, 199)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Output"
        '
        'ButtonDirectory
        '
        Me.ButtonDirectory.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonDirectory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDirectory.Location = New System.Drawing.Point(162, 91)
        Me.ButtonDirectory.Name = "ButtonDirectory"
        Me.ButtonDirectory.Size = New System.Drawing.Size(37, 33)
        Me.ButtonDirectory.TabIndex = 11
        Me.ButtonDirectory.Text = "..."
        Me.ButtonDirectory.UseVisualStyleBackColor = False
        '
        'TextBoxDirectory
        '
        Me.TextBoxDirectory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxDirectory.Location = New System.Drawing.Point(20, 99)
        Me.TextBoxDirectory.Name = "TextBoxDirectory"
        Me.TextBoxDirectory.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxDirectory.TabIndex = 10
        Me.TextBoxDirectory.Text = "c:\"
        '
        'LabelFileName
        '
        Me.LabelFileName.AutoSize = True
        Me.LabelFileName.Location = New System.Drawing.Point(17, 30)
        Me.LabelFileName.Name = "LabelFileName"
        Me.LabelFileName.Size = New System.Drawing.Size(52, 13)
        Me.LabelFileName.TabIndex = 8
        Me.LabelFileName.Text = "File name"
        '
        'TextBoxFileName
        '
        Me.TextBoxFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxFileName.Location = New System.Drawing.Point(20, 49)
        Me.TextBoxFileName.Name = "TextBoxFileName"
        Me.TextBoxFileName.Size = New System.Drawing.Size(179, 20)
        Me.TextBoxFileName.TabIndex = 8
        Me.TextBoxFileName.Text = "Gear.dxf"
        '
        'LabelDirectory
        '
        Me.LabelDirectory.AutoSize = True
        Me.LabelDirectory.Location = New System.Drawing.Point(17, 80)
        Me.LabelDirectory.Name = "LabelDirectory"
        Me.LabelDirectory.Size = New System.Drawing.Size(49, 13)
        Me.LabelDirectory.TabIndex = 9
        Me.LabelDirectory.Text = "Directory"
        '
        'ButtonSaveDXF
        '
        Me.ButtonSaveDXF.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonSaveDXF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSaveDXF.Location = New System.Drawing.Point(20, 138)
        Me.ButtonSaveDXF.Name = "ButtonSaveDXF"
        Me.ButtonSaveDXF.Size = New System.Drawing.Size(179, 49)
        Me.ButtonSaveDXF.TabIndex = 6
        Me.ButtonSaveDXF.Text = "Save as DXF"
        Me.ButtonSaveDXF.UseVisualStyleBackColor = False
        '
        'TextBoxInternalGearPoints
        '
        Me.TextBoxInternalGearPoints.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxInternalGearPoints.Location = New System.Drawing.Point(122, 48)
        Me.TextBoxInternalGearPoints.Name = "TextBoxInternalGearPoints"
        Me.TextBoxInternalGearPoints.Size = New System.Drawing.Size(38, 20)
        Me.TextBoxInternalGearPoints.TabIndex = 6
        Me.TextBoxInternalGearPoints.Text = "100"
        '
        'MainWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(837, 725)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainWindow"
        Me.Text = "Planetary Gear Designer v1.0"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxGearPoints As System.Windows.Forms.TextBox
    Friend WithEvents LabelGear1Points As System.Windows.Forms.Label
    Friend WithEvents TextBoxInternalGearTeeth As System.Windows.Forms.TextBox
    Friend WithEvents LabelGear1Teeth As System.Windows.Forms.Label
    Friend WithEvents ButtonDraw As System.Windows.Forms.Button
    Friend WithEvents TextBoxPlanetGearTeeth As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LabelGearModule As System.Windows.Forms.Label
    Friend WithEvents TextBoxModule As System.Windows.Forms.TextBox
    Friend WithEvents Labelmm1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonDirectory As System.Windows.Forms.Button
    Friend WithEvents TextBoxDirectory As System.Windows.Forms.TextBox
    Friend WithEvents LabelFileName As System.Windows.Forms.Label
    Friend WithEvents TextBoxFileName As System.Windows.Forms.TextBox
    Friend WithEvents LabelDirectory As System.Windows.Forms.Label
    Friend WithEvents ButtonSaveDXF As System.Windows.Forms.Button
    Friend WithEvents TextBoxSunGearTeeth As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelNumberPlanets As System.Windows.Forms.Label
    Friend WithEvents TextBoxNumberPlanets As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Check3 As System.Windows.Forms.Label
    Friend WithEvents Check2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxInternalGearPoints As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
End Class
