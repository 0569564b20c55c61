<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PELVETIX_Main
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PELVETIX_Main))
        Me.Panel_packages = New System.Windows.Forms.Panel()
        Me.Label_installed_packages = New System.Windows.Forms.Label()
        Me.Button_AddPackage = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Panel_dormelin_directory = New System.Windows.Forms.Panel()
        Me.Button_select_dormelin_directory = New System.Windows.Forms.Button()
        Me.Button_browse_dormelin_directory = New System.Windows.Forms.Button()
        Me.TextBox_dormelin_directory = New System.Windows.Forms.TextBox()
        Me.Label_dormelin_directory = New System.Windows.Forms.Label()
        Me.Button_uninstall = New System.Windows.Forms.Button()
        Me.Label_selectall = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel_package_directory = New System.Windows.Forms.Panel()
        Me.Label_no_packages = New System.Windows.Forms.Label()
        Me.Button_select_package_directory = New System.Windows.Forms.Button()
        Me.Button_browse_package_directory = New System.Windows.Forms.Button()
        Me.TextBox_package_directory = New System.Windows.Forms.TextBox()
        Me.Label_package_directory = New System.Windows.Forms.Label()
        Me.Panel_firsttime = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Button_wizard_select = New System.Windows.Forms.Button()
        Me.Label_wizard = New System.Windows.Forms.Label()
        Me.Label_installing = New System.Windows.Forms.Label()
        Me.Label_empty = New System.Windows.Forms.Label()
        Me.Panel_copyright = New System.Windows.Forms.Panel()
        Me.PictureBoxEN = New System.Windows.Forms.PictureBox()
        Me.PictureBoxNL = New System.Windows.Forms.PictureBox()
        Me.Button_copyright = New System.Windows.Forms.Button()
        Me.CheckBox_accept = New System.Windows.Forms.CheckBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Label_copyright = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Label_Eula = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label_Version = New System.Windows.Forms.Label()
        Me.Button_CheckNew = New System.Windows.Forms.Button()
        Me.VE_HelpButton = New PELVETIX.VE_MinMaxExitButtons()
        Me.VE_MinButton = New PELVETIX.VE_MinMaxExitButtons()
        Me.VE_MaxButton = New PELVETIX.VE_MinMaxExitButtons()
        Me.VE_ExitButton = New PELVETIX.VE_MinMaxExitButtons()
        Me.Panel_dormelin_directory.SuspendLayout()
        Me.Panel_package_directory.SuspendLayout()
        Me.Panel_firsttime.SuspendLayout()
        Me.Panel_copyright.SuspendLayout()
        CType(Me.PictureBoxEN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxNL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel_packages
        '
        Me.Panel_packages.AutoScroll = True
        Me.Panel_packages.Location = New System.Drawing.Point(121, 174)
        Me.Panel_packages.Name = "Panel_packages"
        Me.Panel_packages.Size = New System.Drawing.Size(547, 414)
        Me.Panel_packages.TabIndex = 1
        '
        'Label_installed_packages
        '
        Me.Label_installed_packages.AutoSize = True
        Me.Label_installed_packages.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_installed_packages.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label_installed_packages.Location = New System.Drawing.Point(117, 143)
        Me.Label_installed_packages.Name = "Label_installed_packages"
        Me.Label_installed_packages.Size = New System.Drawing.Size(142, 20)
        Me.Label_installed_packages.TabIndex = 2
        Me.Label_installed_packages.Text = "Installed packages"
        Me.Label_installed_packages.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_installed_packages.Visible = False
        '
        'Button_AddPackage
        '
        Me.Button_AddPackage.BackColor = System.Drawing.Color.Transparent
        Me.Button_AddPackage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_AddPackage.ForeColor = System.Drawing.Color.Black
        Me.Button_AddPackage.Location = New System.Drawing.Point(6, 159)
        Me.Button_AddPackage.Name = "Button_AddPackage"
        Me.Button_AddPackage.Size = New System.Drawing.Size(103, 20)
        Me.Button_AddPackage.TabIndex = 1
        Me.Button_AddPackage.Text = "Add package"
        Me.Button_AddPackage.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Panel_dormelin_directory
        '
        Me.Panel_dormelin_directory.Controls.Add(Me.Button_select_dormelin_directory)
        Me.Panel_dormelin_directory.Controls.Add(Me.Button_browse_dormelin_directory)
        Me.Panel_dormelin_directory.Controls.Add(Me.TextBox_dormelin_directory)
        Me.Panel_dormelin_directory.Controls.Add(Me.Label_dormelin_directory)
        Me.Panel_dormelin_directory.Location = New System.Drawing.Point(741, 159)
        Me.Panel_dormelin_directory.Name = "Panel_dormelin_directory"
        Me.Panel_dormelin_directory.Size = New System.Drawing.Size(455, 132)
        Me.Panel_dormelin_directory.TabIndex = 4
        Me.Panel_dormelin_directory.Visible = False
        '
        'Button_select_dormelin_directory
        '
        Me.Button_select_dormelin_directory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_select_dormelin_directory.ForeColor = System.Drawing.Color.White
        Me.Button_select_dormelin_directory.Location = New System.Drawing.Point(365, 99)
        Me.Button_select_dormelin_directory.Name = "Button_select_dormelin_directory"
        Me.Button_select_dormelin_directory.Size = New System.Drawing.Size(84, 20)
        Me.Button_select_dormelin_directory.TabIndex = 6
        Me.Button_select_dormelin_directory.Text = "Next >>>"
        Me.Button_select_dormelin_directory.UseVisualStyleBackColor = True
        '
        'Button_browse_dormelin_directory
        '
        Me.Button_browse_dormelin_directory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_browse_dormelin_directory.ForeColor = System.Drawing.Color.White
        Me.Button_browse_dormelin_directory.Location = New System.Drawing.Point(365, 63)
        Me.Button_browse_dormelin_directory.Name = "Button_browse_dormelin_directory"
        Me.Button_browse_dormelin_directory.Size = New System.Drawing.Size(84, 20)
        Me.Button_browse_dormelin_directory.TabIndex = 5
        Me.Button_browse_dormelin_directory.Text = "Browse"
        Me.Button_browse_dormelin_directory.UseVisualStyleBackColor = True
        '
        'TextBox_dormelin_directory
        '
        Me.TextBox_dormelin_directory.Location = New System.Drawing.Point(7, 63)
        Me.TextBox_dormelin_directory.Name = "TextBox_dormelin_directory"
        Me.TextBox_dormelin_directory.Size = New System.Drawing.Size(352, 20)
        Me.TextBox_dormelin_directory.TabIndex = 4
        Me.TextBox_dormelin_directory.Text = "c:\DORMELIN"
        '
        'Label_dormelin_directory
        '
        Me.Label_dormelin_directory.AutoSize = True
        Me.Label_dormelin_directory.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_dormelin_directory.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label_dormelin_directory.Location = New System.Drawing.Point(0, 0)
        Me.Label_dormelin_directory.Name = "Label_dormelin_directory"
        Me.Label_dormelin_directory.Size = New System.Drawing.Size(293, 20)
        Me.Label_dormelin_directory.TabIndex = 3
        Me.Label_dormelin_directory.Text = "Please select a default DORMELIN directory"
        Me.Label_dormelin_directory.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button_uninstall
        '
        Me.Button_uninstall.BackColor = System.Drawing.Color.Transparent
        Me.Button_uninstall.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_uninstall.ForeColor = System.Drawing.Color.Black
        Me.Button_uninstall.Location = New System.Drawing.Point(6, 578)
        Me.Button_uninstall.Name = "Button_uninstall"
        Me.Button_uninstall.Size = New System.Drawing.Size(103, 34)
        Me.Button_uninstall.TabIndex = 9
        Me.Button_uninstall.Text = "Uninstall selected packages"
        Me.Button_uninstall.UseVisualStyleBackColor = False
        Me.Button_uninstall.Visible = False
        '
        'Label_selectall
        '
        Me.Label_selectall.AutoSize = True
        Me.Label_selectall.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_selectall.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label_selectall.Location = New System.Drawing.Point(597, 589)
        Me.Label_selectall.Name = "Label_selectall"
        Me.Label_selectall.Size = New System.Drawing.Size(68, 13)
        Me.Label_selectall.TabIndex = 22
        Me.Label_selectall.Text = "(De)select all"
        '
        'Timer1
        '
        '
        'Panel_package_directory
        '
        Me.Panel_package_directory.Controls.Add(Me.Label_no_packages)
        Me.Panel_package_directory.Controls.Add(Me.Button_select_package_directory)
        Me.Panel_package_directory.Controls.Add(Me.Button_browse_package_directory)
        Me.Panel_package_directory.Controls.Add(Me.TextBox_package_directory)
        Me.Panel_package_directory.Controls.Add(Me.Label_package_directory)
        Me.Panel_package_directory.Location = New System.Drawing.Point(741, 297)
        Me.Panel_package_directory.Name = "Panel_package_directory"
        Me.Panel_package_directory.Size = New System.Drawing.Size(467, 163)
        Me.Panel_package_directory.TabIndex = 23
        Me.Panel_package_directory.Visible = False
        '
        'Label_no_packages
        '
        Me.Label_no_packages.AutoSize = True
        Me.Label_no_packages.ForeColor = System.Drawing.Color.Red
        Me.Label_no_packages.Location = New System.Drawing.Point(6, 85)
        Me.Label_no_packages.Name = "Label_no_packages"
        Me.Label_no_packages.Size = New System.Drawing.Size(275, 13)
        Me.Label_no_packages.TabIndex = 7
        Me.Label_no_packages.Text = "Directory doesn't contain any DORMELIN scenery packages"
        '
        'Button_select_package_directory
        '
        Me.Button_select_package_directory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_select_package_directory.ForeColor = System.Drawing.Color.White
        Me.Button_select_package_directory.Location = New System.Drawing.Point(365, 99)
        Me.Button_select_package_directory.Name = "Button_select_package_directory"
        Me.Button_select_package_directory.Size = New System.Drawing.Size(84, 20)
        Me.Button_select_package_directory.TabIndex = 6
        Me.Button_select_package_directory.Text = "Next >>>"
        Me.Button_select_package_directory.UseVisualStyleBackColor = True
        '
        'Button_browse_package_directory
        '
        Me.Button_browse_package_directory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_browse_package_directory.ForeColor = System.Drawing.Color.White
        Me.Button_browse_package_directory.Location = New System.Drawing.Point(365, 63)
        Me.Button_browse_package_directory.Name = "Button_browse_package_directory"
        Me.Button_browse_package_directory.Size = New System.Drawing.Size(84, 20)
        Me.Button_browse_package_directory.TabIndex = 5
        Me.Button_browse_package_directory.Text = "Browse"
        Me.Button_browse_package_directory.UseVisualStyleBackColor = True
        '
        'TextBox_package_directory
        '
        Me.TextBox_package_directory.Location = New System.Drawing.Point(7, 63)
        Me.TextBox_package_directory.Name = "TextBox_package_directory"
        Me.TextBox_package_directory.Size = New System.Drawing.Size(352, 20)
        Me.TextBox_package_directory.TabIndex = 4
        Me.TextBox_package_directory.Text = "c:\temp"
        '
        'Label_package_directory
        '
        Me.Label_package_directory.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_package_directory.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label_package_directory.Location = New System.Drawing.Point(0, 0)
        Me.Label_package_directory.Name = "Label_package_directory"
        Me.Label_package_directory.Size = New System.Drawing.Size(478, 55)
        Me.Label_package_directory.TabIndex = 3
        Me.Label_package_directory.Text = "Please select the directory where the DORMELIN scenery packages can be found."
        Me.Label_package_directory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel_firsttime
        '
        Me.Panel_firsttime.Controls.Add(Me.Label2)
        Me.Panel_firsttime.Controls.Add(Me.Label1)
        Me.Panel_firsttime.Controls.Add(Me.RadioButton2)
        Me.Panel_firsttime.Controls.Add(Me.RadioButton1)
        Me.Panel_firsttime.Controls.Add(Me.Button_wizard_select)
        Me.Panel_firsttime.Controls.Add(Me.Label_wizard)
        Me.Panel_firsttime.Location = New System.Drawing.Point(121, 624)
        Me.Panel_firsttime.Name = "Panel_firsttime"
        Me.Panel_firsttime.Size = New System.Drawing.Size(464, 233)
        Me.Panel_firsttime.TabIndex = 24
        Me.Panel_firsttime.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(60, 143)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(315, 42)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "You will be asked for a directory. All scenery packages in this directory will be" & _
            " installed."
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(60, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(315, 42)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "You will be able to select single scenery packages and install them one by one."
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(45, 48)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(273, 17)
        Me.RadioButton2.TabIndex = 8
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Install DORMELIN packages individually (recommended)"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(45, 118)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(195, 17)
        Me.RadioButton1.TabIndex = 7
        Me.RadioButton1.Text = "Install all DORMELIN packages at once"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Button_wizard_select
        '
        Me.Button_wizard_select.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_wizard_select.ForeColor = System.Drawing.Color.White
        Me.Button_wizard_select.Location = New System.Drawing.Point(365, 195)
        Me.Button_wizard_select.Name = "Button_wizard_select"
        Me.Button_wizard_select.Size = New System.Drawing.Size(84, 20)
        Me.Button_wizard_select.TabIndex = 6
        Me.Button_wizard_select.Text = "Select"
        Me.Button_wizard_select.UseVisualStyleBackColor = True
        '
        'Label_wizard
        '
        Me.Label_wizard.AutoSize = True
        Me.Label_wizard.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_wizard.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label_wizard.Location = New System.Drawing.Point(0, 0)
        Me.Label_wizard.Name = "Label_wizard"
        Me.Label_wizard.Size = New System.Drawing.Size(258, 20)
        Me.Label_wizard.TabIndex = 3
        Me.Label_wizard.Text = "Please select how to install DORMELIN"
        Me.Label_wizard.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label_installing
        '
        Me.Label_installing.AutoSize = True
        Me.Label_installing.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_installing.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label_installing.Location = New System.Drawing.Point(319, 143)
        Me.Label_installing.Name = "Label_installing"
        Me.Label_installing.Size = New System.Drawing.Size(72, 20)
        Me.Label_installing.TabIndex = 3
        Me.Label_installing.Text = "Installing"
        Me.Label_installing.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_installing.Visible = False
        '
        'Label_empty
        '
        Me.Label_empty.AutoSize = True
        Me.Label_empty.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_empty.ForeColor = System.Drawing.Color.Red
        Me.Label_empty.Location = New System.Drawing.Point(435, 144)
        Me.Label_empty.Name = "Label_empty"
        Me.Label_empty.Size = New System.Drawing.Size(164, 20)
        Me.Label_empty.TabIndex = 25
        Me.Label_empty.Text = "No packages installed"
        Me.Label_empty.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label_empty.Visible = False
        '
        'Panel_copyright
        '
        Me.Panel_copyright.Controls.Add(Me.PictureBoxEN)
        Me.Panel_copyright.Controls.Add(Me.PictureBoxNL)
        Me.Panel_copyright.Controls.Add(Me.Button_copyright)
        Me.Panel_copyright.Controls.Add(Me.CheckBox_accept)
        Me.Panel_copyright.Controls.Add(Me.RichTextBox1)
        Me.Panel_copyright.Controls.Add(Me.Label_copyright)
        Me.Panel_copyright.Location = New System.Drawing.Point(709, 487)
        Me.Panel_copyright.Name = "Panel_copyright"
        Me.Panel_copyright.Size = New System.Drawing.Size(561, 405)
        Me.Panel_copyright.TabIndex = 26
        Me.Panel_copyright.Visible = False
        '
        'PictureBoxEN
        '
        Me.PictureBoxEN.Image = My.Resources.Resources.flag_english
        Me.PictureBoxEN.Location = New System.Drawing.Point(480, 4)
        Me.PictureBoxEN.Name = "PictureBoxEN"
        Me.PictureBoxEN.Size = New System.Drawing.Size(30, 16)
        Me.PictureBoxEN.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxEN.TabIndex = 10
        Me.PictureBoxEN.TabStop = False
        '
        'PictureBoxNL
        '
        Me.PictureBoxNL.Image = My.Resources.Resources.flag_dutch
        Me.PictureBoxNL.Location = New System.Drawing.Point(515, 4)
        Me.PictureBoxNL.Name = "PictureBoxNL"
        Me.PictureBoxNL.Size = New System.Drawing.Size(30, 16)
        Me.PictureBoxNL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxNL.TabIndex = 9
        Me.PictureBoxNL.TabStop = False
        '
        'Button_copyright
        '
        Me.Button_copyright.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_copyright.ForeColor = System.Drawing.Color.White
        Me.Button_copyright.Location = New System.Drawing.Point(363, 373)
        Me.Button_copyright.Name = "Button_copyright"
        Me.Button_copyright.Size = New System.Drawing.Size(84, 20)
        Me.Button_copyright.TabIndex = 7
        Me.Button_copyright.Text = "Next >>>"
        Me.Button_copyright.UseVisualStyleBackColor = True
        '
        'CheckBox_accept
        '
        Me.CheckBox_accept.AutoSize = True
        Me.CheckBox_accept.Location = New System.Drawing.Point(7, 376)
        Me.CheckBox_accept.Name = "CheckBox_accept"
        Me.CheckBox_accept.Size = New System.Drawing.Size(220, 17)
        Me.CheckBox_accept.TabIndex = 8
        Me.CheckBox_accept.Text = "I accept the terms of this copyright notice"
        Me.CheckBox_accept.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RichTextBox1.Location = New System.Drawing.Point(7, 23)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(538, 347)
        Me.RichTextBox1.TabIndex = 5
        Me.RichTextBox1.Text = ""
        '
        'Label_copyright
        '
        Me.Label_copyright.AutoSize = True
        Me.Label_copyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_copyright.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label_copyright.Location = New System.Drawing.Point(0, 0)
        Me.Label_copyright.Name = "Label_copyright"
        Me.Label_copyright.Size = New System.Drawing.Size(171, 20)
        Me.Label_copyright.TabIndex = 4
        Me.Label_copyright.Text = "COPYRIGHT NOTICE "
        Me.Label_copyright.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Timer2
        '
        '
        'Label_Eula
        '
        Me.Label_Eula.AutoSize = True
        Me.Label_Eula.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Eula.ForeColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label_Eula.Location = New System.Drawing.Point(118, 589)
        Me.Label_Eula.Name = "Label_Eula"
        Me.Label_Eula.Size = New System.Drawing.Size(130, 13)
        Me.Label_Eula.TabIndex = 30
        Me.Label_Eula.Text = "Copyright © DORMELIN team"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = My.Resources.Resources.horizontale_balk
        Me.PictureBox4.Location = New System.Drawing.Point(417, 119)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(558, 9)
        Me.PictureBox4.TabIndex = 8
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImage = My.Resources.Resources.horizontale_balk
        Me.PictureBox3.Location = New System.Drawing.Point(0, 119)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(558, 9)
        Me.PictureBox3.TabIndex = 7
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.boven_balk
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(705, 102)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.menu_background
        Me.PictureBox2.Location = New System.Drawing.Point(0, 144)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(115, 724)
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'Label_Version
        '
        Me.Label_Version.AutoSize = True
        Me.Label_Version.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Version.ForeColor = System.Drawing.Color.DarkGray
        Me.Label_Version.Location = New System.Drawing.Point(12, 844)
        Me.Label_Version.Name = "Label_Version"
        Me.Label_Version.Size = New System.Drawing.Size(43, 13)
        Me.Label_Version.TabIndex = 31
        Me.Label_Version.Text = "v4.0.10"
        '
        'Button_CheckNew
        '
        Me.Button_CheckNew.BackColor = System.Drawing.Color.Transparent
        Me.Button_CheckNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_CheckNew.ForeColor = System.Drawing.Color.Black
        Me.Button_CheckNew.Location = New System.Drawing.Point(6, 196)
        Me.Button_CheckNew.Name = "Button_CheckNew"
        Me.Button_CheckNew.Size = New System.Drawing.Size(103, 32)
        Me.Button_CheckNew.TabIndex = 32
        Me.Button_CheckNew.Text = "Check for new package"
        Me.Button_CheckNew.UseVisualStyleBackColor = False
        Me.Button_CheckNew.Visible = False
        '
        'VE_HelpButton
        '
        Me.VE_HelpButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.VE_HelpButton.ButtonType = PELVETIX.VE_MinMaxExitButtons.ButtonTypes.HelpButton
        Me.VE_HelpButton.Location = New System.Drawing.Point(522, 12)
        Me.VE_HelpButton.Name = "VE_HelpButton"
        Me.VE_HelpButton.Size = New System.Drawing.Size(23, 21)
        Me.VE_HelpButton.TabIndex = 29
        '
        'VE_MinButton
        '
        Me.VE_MinButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.VE_MinButton.ButtonType = PELVETIX.VE_MinMaxExitButtons.ButtonTypes.MinButton
        Me.VE_MinButton.Location = New System.Drawing.Point(574, 12)
        Me.VE_MinButton.Name = "VE_MinButton"
        Me.VE_MinButton.Size = New System.Drawing.Size(23, 21)
        Me.VE_MinButton.TabIndex = 28
        '
        'VE_MaxButton
        '
        Me.VE_MaxButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.VE_MaxButton.ButtonType = PELVETIX.VE_MinMaxExitButtons.ButtonTypes.MaxButton
        Me.VE_MaxButton.Location = New System.Drawing.Point(603, 12)
        Me.VE_MaxButton.Name = "VE_MaxButton"
        Me.VE_MaxButton.Size = New System.Drawing.Size(23, 21)
        Me.VE_MaxButton.TabIndex = 27
        '
        'VE_ExitButton
        '
        Me.VE_ExitButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(137, Byte), Integer))
        Me.VE_ExitButton.ButtonType = PELVETIX.VE_MinMaxExitButtons.ButtonTypes.ExitButton
        Me.VE_ExitButton.Location = New System.Drawing.Point(668, 12)
        Me.VE_ExitButton.Name = "VE_ExitButton"
        Me.VE_ExitButton.Size = New System.Drawing.Size(23, 21)
        Me.VE_ExitButton.TabIndex = 5
        '
        'PELVETIX_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1292, 918)
        Me.Controls.Add(Me.Button_CheckNew)
        Me.Controls.Add(Me.Label_Version)
        Me.Controls.Add(Me.Label_Eula)
        Me.Controls.Add(Me.Label_selectall)
        Me.Controls.Add(Me.VE_HelpButton)
        Me.Controls.Add(Me.VE_MinButton)
        Me.Controls.Add(Me.VE_MaxButton)
        Me.Controls.Add(Me.Panel_copyright)
        Me.Controls.Add(Me.Label_empty)
        Me.Controls.Add(Me.Label_installing)
        Me.Controls.Add(Me.Label_installed_packages)
        Me.Controls.Add(Me.Panel_firsttime)
        Me.Controls.Add(Me.Panel_package_directory)
        Me.Controls.Add(Me.Button_uninstall)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.VE_ExitButton)
        Me.Controls.Add(Me.Panel_dormelin_directory)
        Me.Controls.Add(Me.Button_AddPackage)
        Me.Controls.Add(Me.Panel_packages)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PELVETIX_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "PELVETIX_Main"
        Me.Panel_dormelin_directory.ResumeLayout(False)
        Me.Panel_dormelin_directory.PerformLayout()
        Me.Panel_package_directory.ResumeLayout(False)
        Me.Panel_package_directory.PerformLayout()
        Me.Panel_firsttime.ResumeLayout(False)
        Me.Panel_firsttime.PerformLayout()
        Me.Panel_copyright.ResumeLayout(False)
        Me.Panel_copyright.PerformLayout()
        CType(Me.PictureBoxEN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxNL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    Friend WithEvents Panel_packages As System.Windows.Forms.Panel
    Friend WithEvents Label_installed_packages As System.Windows.Forms.Label
    Friend WithEvents Button_AddPackage As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Panel_dormelin_directory As System.Windows.Forms.Panel
    Friend WithEvents Button_select_dormelin_directory As System.Windows.Forms.Button
    Friend WithEvents Button_browse_dormelin_directory As System.Windows.Forms.Button
    Friend WithEvents TextBox_dormelin_directory As System.Windows.Forms.TextBox
    Friend WithEvents Label_dormelin_directory As System.Windows.Forms.Label
    Friend WithEvents VE_ExitButton As VE_MinMaxExitButtons
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Button_uninstall As System.Windows.Forms.Button
    Friend WithEvents Label_selectall As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel_package_directory As System.Windows.Forms.Panel
    Friend WithEvents Button_select_package_directory As System.Windows.Forms.Button
    Friend WithEvents Button_browse_package_directory As System.Windows.Forms.Button
    Friend WithEvents TextBox_package_directory As System.Windows.Forms.TextBox
    Friend WithEvents Label_package_directory As System.Windows.Forms.Label
    Friend WithEvents Panel_firsttime As System.Windows.Forms.Panel
    Friend WithEvents Button_wizard_select As System.Windows.Forms.Button
    Friend WithEvents Label_wizard As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label_no_packages As System.Windows.Forms.Label
    Friend WithEvents Label_installing As System.Windows.Forms.Label
    Friend WithEvents Label_empty As System.Windows.Forms.Label
    Friend WithEvents Panel_copyright As System.Windows.Forms.Panel
    Friend WithEvents Label_copyright As System.Windows.Forms.Label
    Friend WithEvents CheckBox_accept As System.Windows.Forms.CheckBox
    Friend WithEvents Button_copyright As System.Windows.Forms.Button
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents VE_MaxButton As VE_MinMaxExitButtons
    Friend WithEvents VE_MinButton As VE_MinMaxExitButtons
    Friend WithEvents VE_HelpButton As VE_MinMaxExitButtons
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label_Eula As System.Windows.Forms.Label
    Friend WithEvents PictureBoxNL As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxEN As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Version As System.Windows.Forms.Label
    Friend WithEvents Button_CheckNew As System.Windows.Forms.Button
End Class
