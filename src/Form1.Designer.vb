<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lbproduct = New System.Windows.Forms.Label()
        Me.lbmanufacturer = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbuniqueid = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbserialnumber = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbdesigncapacity = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lbfullchargecapacity = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lbpercent = New System.Windows.Forms.Label()
        Me.lbalert = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lbtypeuse = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lbpower = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lbtempcritical = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbvolt = New System.Windows.Forms.Label()
        Me.lbchemistry = New System.Windows.Forms.Label()
        Me.lbcurrentcapacity = New System.Windows.Forms.Label()
        Me.lbtemperature = New System.Windows.Forms.Label()
        Me.lbdischargerate = New System.Windows.Forms.Label()
        Me.lbchargerate = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtport = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.VerticalProgressBar1 = New uBattery.VerticalProgressBar()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(381, 80)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Yellow
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.Location = New System.Drawing.Point(7, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 55)
        Me.Button1.TabIndex = 11
        Me.Button1.TabStop = False
        Me.Button1.Text = "..."
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button4.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Yellow
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button4.Location = New System.Drawing.Point(286, 16)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(87, 55)
        Me.Button4.TabIndex = 14
        Me.Button4.TabStop = False
        Me.Button4.Text = "..."
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Yellow
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button2.Location = New System.Drawing.Point(100, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 55)
        Me.Button2.TabIndex = 12
        Me.Button2.TabStop = False
        Me.Button2.Text = "..."
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Yellow
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button3.Location = New System.Drawing.Point(193, 16)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(87, 55)
        Me.Button3.TabIndex = 13
        Me.Button3.TabStop = False
        Me.Button3.Text = "..."
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(4, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(98, 20)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Product"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbproduct
        '
        Me.lbproduct.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbproduct.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbproduct.Location = New System.Drawing.Point(102, 13)
        Me.lbproduct.Name = "lbproduct"
        Me.lbproduct.Size = New System.Drawing.Size(223, 20)
        Me.lbproduct.TabIndex = 17
        Me.lbproduct.Text = "N/A"
        Me.lbproduct.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbmanufacturer
        '
        Me.lbmanufacturer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbmanufacturer.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbmanufacturer.Location = New System.Drawing.Point(102, 33)
        Me.lbmanufacturer.Name = "lbmanufacturer"
        Me.lbmanufacturer.Size = New System.Drawing.Size(223, 20)
        Me.lbmanufacturer.TabIndex = 19
        Me.lbmanufacturer.Text = "N/A"
        Me.lbmanufacturer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 20)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Manufacture"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbuniqueid
        '
        Me.lbuniqueid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbuniqueid.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbuniqueid.Location = New System.Drawing.Point(102, 53)
        Me.lbuniqueid.Name = "lbuniqueid"
        Me.lbuniqueid.Size = New System.Drawing.Size(223, 20)
        Me.lbuniqueid.TabIndex = 21
        Me.lbuniqueid.Text = "N/A"
        Me.lbuniqueid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 20)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "UniqueID"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbserialnumber
        '
        Me.lbserialnumber.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbserialnumber.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbserialnumber.Location = New System.Drawing.Point(102, 73)
        Me.lbserialnumber.Name = "lbserialnumber"
        Me.lbserialnumber.Size = New System.Drawing.Size(223, 20)
        Me.lbserialnumber.TabIndex = 23
        Me.lbserialnumber.Text = "N/A"
        Me.lbserialnumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(4, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 20)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Serial Number"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(4, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(98, 20)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Chemistry"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbdesigncapacity
        '
        Me.lbdesigncapacity.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbdesigncapacity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbdesigncapacity.Location = New System.Drawing.Point(102, 113)
        Me.lbdesigncapacity.Name = "lbdesigncapacity"
        Me.lbdesigncapacity.Size = New System.Drawing.Size(223, 20)
        Me.lbdesigncapacity.TabIndex = 27
        Me.lbdesigncapacity.Text = "N/A"
        Me.lbdesigncapacity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(4, 113)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(98, 20)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Design Capacity"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(4, 173)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(98, 20)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "Current Capacity"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(4, 153)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(98, 20)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "Temperature"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbfullchargecapacity
        '
        Me.lbfullchargecapacity.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbfullchargecapacity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbfullchargecapacity.Location = New System.Drawing.Point(102, 133)
        Me.lbfullchargecapacity.Name = "lbfullchargecapacity"
        Me.lbfullchargecapacity.Size = New System.Drawing.Size(223, 20)
        Me.lbfullchargecapacity.TabIndex = 33
        Me.lbfullchargecapacity.Text = "N/A"
        Me.lbfullchargecapacity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(4, 133)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(98, 20)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "Full Charge Capacity"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(4, 193)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 20)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Charge Rate"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(4, 213)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(98, 20)
        Me.Label13.TabIndex = 36
        Me.Label13.Text = "Discharge Rate"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbpercent
        '
        Me.lbpercent.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lbpercent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbpercent.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbpercent.ForeColor = System.Drawing.Color.White
        Me.lbpercent.Location = New System.Drawing.Point(331, 13)
        Me.lbpercent.Name = "lbpercent"
        Me.lbpercent.Size = New System.Drawing.Size(42, 31)
        Me.lbpercent.TabIndex = 39
        Me.lbpercent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbalert
        '
        Me.lbalert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbalert.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbalert.Location = New System.Drawing.Point(102, 233)
        Me.lbalert.Name = "lbalert"
        Me.lbalert.Size = New System.Drawing.Size(223, 20)
        Me.lbalert.TabIndex = 41
        Me.lbalert.Text = "N/A"
        Me.lbalert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(4, 233)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(98, 20)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "Alert Levels"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbtypeuse
        '
        Me.lbtypeuse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbtypeuse.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbtypeuse.Location = New System.Drawing.Point(102, 253)
        Me.lbtypeuse.Name = "lbtypeuse"
        Me.lbtypeuse.Size = New System.Drawing.Size(223, 20)
        Me.lbtypeuse.TabIndex = 43
        Me.lbtypeuse.Text = "N/A"
        Me.lbtypeuse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(4, 253)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(98, 20)
        Me.Label14.TabIndex = 42
        Me.Label14.Text = "Type of Use"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(4, 273)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(98, 20)
        Me.Label15.TabIndex = 44
        Me.Label15.Text = "Voltage"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbpower
        '
        Me.lbpower.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbpower.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbpower.Location = New System.Drawing.Point(102, 293)
        Me.lbpower.Name = "lbpower"
        Me.lbpower.Size = New System.Drawing.Size(223, 20)
        Me.lbpower.TabIndex = 49
        Me.lbpower.Text = "N/A"
        Me.lbpower.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(4, 293)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(98, 20)
        Me.Label17.TabIndex = 48
        Me.Label17.Text = "Power"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripSplitButton1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 592)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(413, 22)
        Me.StatusStrip1.TabIndex = 52
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Enabled = False
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(334, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.Text = "© 2026 Example Author. All Rights Reserved."
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.ToolStripSplitButton1.Image = My.Resources.Resources.icons8_help_16
        Me.ToolStripSplitButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(64, 20)
        Me.ToolStripSplitButton1.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbtempcritical)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lbproduct)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lbmanufacturer)
        Me.GroupBox2.Controls.Add(Me.VerticalProgressBar1)
        Me.GroupBox2.Controls.Add(Me.lbpercent)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lbpower)
        Me.GroupBox2.Controls.Add(Me.lbuniqueid)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lbserialnumber)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.lbvolt)
        Me.GroupBox2.Controls.Add(Me.lbchemistry)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.lbtypeuse)
        Me.GroupBox2.Controls.Add(Me.lbdesigncapacity)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lbalert)
        Me.GroupBox2.Controls.Add(Me.lbcurrentcapacity)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lbtemperature)
        Me.GroupBox2.Controls.Add(Me.lbdischargerate)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.lbfullchargecapacity)
        Me.GroupBox2.Controls.Add(Me.lbchargerate)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 80)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(381, 321)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        '
        'lbtempcritical
        '
        Me.lbtempcritical.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbtempcritical.ForeColor = System.Drawing.Color.DarkRed
        Me.lbtempcritical.Image = My.Resources.Resources.power
        Me.lbtempcritical.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbtempcritical.Location = New System.Drawing.Point(241, 153)
        Me.lbtempcritical.Name = "lbtempcritical"
        Me.lbtempcritical.Size = New System.Drawing.Size(84, 20)
        Me.lbtempcritical.TabIndex = 52
        Me.lbtempcritical.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(194, 153)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 20)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "Critical"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbvolt
        '
        Me.lbvolt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbvolt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbvolt.Image = My.Resources.Resources.current
        Me.lbvolt.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbvolt.Location = New System.Drawing.Point(102, 273)
        Me.lbvolt.Name = "lbvolt"
        Me.lbvolt.Size = New System.Drawing.Size(223, 20)
        Me.lbvolt.TabIndex = 45
        Me.lbvolt.Text = "N/A"
        Me.lbvolt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbchemistry
        '
        Me.lbchemistry.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbchemistry.Image = My.Resources.Resources.flow
        Me.lbchemistry.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbchemistry.Location = New System.Drawing.Point(102, 93)
        Me.lbchemistry.Name = "lbchemistry"
        Me.lbchemistry.Size = New System.Drawing.Size(223, 20)
        Me.lbchemistry.TabIndex = 25
        Me.lbchemistry.Text = "N/A"
        Me.lbchemistry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbcurrentcapacity
        '
        Me.lbcurrentcapacity.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbcurrentcapacity.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbcurrentcapacity.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbcurrentcapacity.ForeColor = System.Drawing.Color.Black
        Me.lbcurrentcapacity.Image = My.Resources.Resources.time
        Me.lbcurrentcapacity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbcurrentcapacity.Location = New System.Drawing.Point(102, 173)
        Me.lbcurrentcapacity.Name = "lbcurrentcapacity"
        Me.lbcurrentcapacity.Size = New System.Drawing.Size(223, 20)
        Me.lbcurrentcapacity.TabIndex = 29
        Me.lbcurrentcapacity.Text = "N/A"
        Me.lbcurrentcapacity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbtemperature
        '
        Me.lbtemperature.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbtemperature.ForeColor = System.Drawing.Color.Red
        Me.lbtemperature.Image = My.Resources.Resources.temperature
        Me.lbtemperature.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbtemperature.Location = New System.Drawing.Point(102, 153)
        Me.lbtemperature.Name = "lbtemperature"
        Me.lbtemperature.Size = New System.Drawing.Size(92, 20)
        Me.lbtemperature.TabIndex = 31
        Me.lbtemperature.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbdischargerate
        '
        Me.lbdischargerate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbdischargerate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbdischargerate.Image = My.Resources.Resources.icons8_down_16__1_
        Me.lbdischargerate.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbdischargerate.Location = New System.Drawing.Point(102, 213)
        Me.lbdischargerate.Name = "lbdischargerate"
        Me.lbdischargerate.Size = New System.Drawing.Size(223, 20)
        Me.lbdischargerate.TabIndex = 37
        Me.lbdischargerate.Text = "N/A"
        Me.lbdischargerate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbchargerate
        '
        Me.lbchargerate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbchargerate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbchargerate.Image = My.Resources.Resources.icons8_up_16
        Me.lbchargerate.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbchargerate.Location = New System.Drawing.Point(102, 193)
        Me.lbchargerate.Name = "lbchargerate"
        Me.lbchargerate.Size = New System.Drawing.Size(223, 20)
        Me.lbchargerate.TabIndex = 35
        Me.lbchargerate.Text = "N/A"
        Me.lbchargerate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(226, 511)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(69, 15)
        Me.Label19.TabIndex = 59
        Me.Label19.Text = "Setting Port"
        '
        'txtport
        '
        Me.txtport.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtport.Location = New System.Drawing.Point(229, 527)
        Me.txtport.MaxLength = 4
        Me.txtport.Name = "txtport"
        Me.txtport.Size = New System.Drawing.Size(66, 25)
        Me.txtport.TabIndex = 60
        Me.txtport.TabStop = False
        Me.txtport.Text = "8085"
        Me.txtport.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Image = My.Resources.Resources.icons8_chevron_up_16
        Me.Label20.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label20.Location = New System.Drawing.Point(12, 567)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(178, 17)
        Me.Label20.TabIndex = 61
        Me.Label20.Text = "Forward Remote Web Server"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Image = My.Resources.Resources.nic
        Me.Label16.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label16.Location = New System.Drawing.Point(12, 508)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(130, 21)
        Me.Label16.TabIndex = 55
        Me.Label16.Text = "Remote Web Server"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button5
        '
        Me.Button5.BackgroundImage = CType(resources.GetObject("Button5.BackgroundImage"), System.Drawing.Image)
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button5.Enabled = False
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button5.Location = New System.Drawing.Point(229, 555)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(66, 23)
        Me.Button5.TabIndex = 53
        Me.Button5.Text = "&Apply"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(15, 407)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(384, 91)
        Me.PictureBox1.TabIndex = 51
        Me.PictureBox1.TabStop = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(31, 547)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(169, 15)
        Me.LinkLabel1.TabIndex = 63
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "http://192.168.1.8:8080/jsonapi"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(31, 529)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(126, 15)
        Me.LinkLabel2.TabIndex = 64
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "http://192.168.1.8:8080"
        '
        'VerticalProgressBar1
        '
        Me.VerticalProgressBar1.Location = New System.Drawing.Point(331, 44)
        Me.VerticalProgressBar1.Maximum = 100
        Me.VerticalProgressBar1.Minimum = 0
        Me.VerticalProgressBar1.Name = "VerticalProgressBar1"
        Me.VerticalProgressBar1.Size = New System.Drawing.Size(42, 269)
        Me.VerticalProgressBar1.TabIndex = 50
        Me.VerticalProgressBar1.Text = "VerticalProgressBar1"
        Me.VerticalProgressBar1.Value = 0
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label18.Location = New System.Drawing.Point(297, 516)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(100, 65)
        Me.Label18.TabIndex = 65
        Me.Label18.Text = "Change the ports accordingly to avoid blocking or being blocked when port forward" &
    "ing."
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(413, 614)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtport)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "uBattery 1.5"
        Me.GroupBox1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label11 As Label
    Friend WithEvents lbproduct As Label
    Friend WithEvents lbmanufacturer As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lbuniqueid As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lbserialnumber As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lbchemistry As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lbdesigncapacity As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lbcurrentcapacity As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lbtemperature As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lbfullchargecapacity As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents lbchargerate As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents lbdischargerate As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents lbpercent As Label
    Friend WithEvents lbalert As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents lbtypeuse As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents lbvolt As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents lbpower As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents VerticalProgressBar1 As VerticalProgressBar
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents lbtempcritical As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Button5 As Button
    Friend WithEvents Label16 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents txtport As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents ToolStripSplitButton1 As ToolStripSplitButton
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents Label18 As Label
End Class
