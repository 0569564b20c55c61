' Implements the main window of a borderless Windows Forms installer that adds, removes and
' activates scenery packages stored as .nl2 files, and registers each one as an area in the
' Scenery.CFG of every detected simulator (the Fsx and Esp branches). On load it reads
' command-line flags, locates the simulator folders and registry paths, and loads every .nl2 file
' from a shared packages folder into myPackages. It then either lists them or starts the EULA and
' first-time wizard through Timer1. changeUiState sets panel visibility for each myStates value,
' and modal steps are waited for by loops that poll a panel's Visible flag, pump
' Application.DoEvents and check myExit. Installs run from priority 6 down to 0 and uninstalls
' from 0 up to 6, and after either the list is re-read from the folder and rebuilt.
Imports System.Reflection
Imports System.IO
Imports Microsoft.Win32
Imports Typelib
Imports Typelib.Common_methodes

Public Class PELVETIX_Main

    ''' <summary>
    ''' UI modes passed to changeUiState, each selecting which panels, buttons and labels are
    ''' visible. myState keeps the last one so Button_copyright_Click can tell a EULA reopened from
    ''' the list (ShowEula) from the first-run EULA (Eula). Ready and Unknown fall to the Case Else
    ''' branch, which hides everything.
    ''' </summary>
    Private Enum myStates
        Unknown = 0
        Ready = 1
        ShowPackages = 2
        AddPackagePopup = 3
        UninstallPopup = 4
        SelectNl2000Dir = 5
        FirstTimeWizard = 6
        SelectPackageDir = 7
        Eula = 8
        ShowEula = 9
    End Enum

    ''' <summary>
    ''' Per-user and all-users application data folders, read in Load. findFsPath builds the
    ''' simulator config paths from them, and the packages folder sits under CommonApplicationData.
    ''' </summary>
    Private ApplicationData As String
    Private CommonApplicationData As String
    ''' <summary>
    ''' Folders under the user's documents, passed to every package install and uninstall call
    ''' alongside the simulator exe paths.
    ''' </summary>
    Private MyFsxData As String
    Private MyEspData As String

    ''' <summary>
    ''' Folder holding one saved .nl2 file per installed package; it is created in Load if missing
    ''' and is the only place readNL2000Packages reads from.
    ''' </summary>
    Private myPackagesPath As String
    ''' <summary>
    ''' Installed packages keyed by package Name. A VB Collection rejects a second Add with the same
    ''' key, so two files carrying one name cannot both be loaded.
    ''' </summary>
    Private myPackages As Collection
    ''' <summary>
    ''' Package being installed; the exit button sets its ShuttingDown flag so the scenery
    ''' registration after an interrupted install is skipped.
    ''' </summary>
    Private myPackage As DORMELIN_scenery_package

    ''' <summary>
    ''' Running vertical offset for stacking controls in Panel_packages; reset by showNL2000Packages
    ''' and advanced per row.
    ''' </summary>
    Private myTop As Integer
    ''' <summary>
    ''' Row controls built by showNL2000Packages, one per package, walked to find selected rows.
    ''' </summary>
    Private myUcs As Collection

    ''' <summary>
    ''' Mouse position inside PictureBox1 captured on MouseDown, used as the reference point for
    ''' dragging the window.
    ''' </summary>
    Private myX As Single
    Private myY As Single

    ''' <summary>
    ''' Current select-all toggle; each click on Label_selectall inverts it and applies it to every
    ''' row.
    ''' </summary>
    Private mySelectAll As Boolean

    Private myGr As System.Drawing.Graphics

    ''' <summary>
    ''' Set by the exit button; every polling wait loop checks it and returns instead of waiting on.
    ''' </summary>
    Private myExit As Boolean

    ''' <summary>
    ''' Set from the -w, -d and -f command-line flags in Load.
    ''' </summary>
    Private myAlwaysShowWizard As Boolean = False
    Private myAlwaysAskForInstallDir As Boolean = False
    Private myFeedback As Boolean = False
    ''' <summary>
    ''' Keystroke buffer for RichTextBox1_KeyPress.
    ''' </summary>
    Private myFun As String
    Private myVersionDraw As Boolean = False

    Private myState As myStates = myStates.Unknown

    ''' <summary>
    ''' Fsx detection results from findFsPath. The scenery cfg handler is created only when
    ''' myFsxFound is True, so each use of it below is guarded by that flag.
    ''' </summary>
    Private myFsxFound As Boolean
    Private myFsxExePath As String
    Private myFsxDataPath As String
    Private myFsxSceneryCfgFileName As String
    Private myFsxSceneryCfg As FS_SceneryCfg_Handler

    ''' <summary>
    ''' Esp counterparts of the Fsx fields, filled and guarded the same way.
    ''' </summary>
    Private myEspFound As Boolean
    Private myEspExePath As String
    Private myEspDataPath As String
    Private myEspSceneryCfgFileName As String
    Private myEspSceneryCfg As FS_SceneryCfg_Handler

    ''' <summary>
    ''' Progress row shown in Panel_packages during an install; InstallProgress and InstallFilename
    ''' write into it.
    ''' </summary>
    Private u_progress As PELVETIX_Progressbar

    ''' <summary>
    ''' Directory packages are installed into, taken from the InstallPath of the last package file
    ''' read or chosen by the user in the directory panel.
    ''' </summary>
    Private myNL2000Directory As String

    ''' <summary>
    ''' Flags are matched against Environment.CommandLine split on spaces, ignoring case, so the exe
    ''' path is also one of the tokens and a quoted path with spaces splits into extra tokens that
    ''' match no flag.
    ''' </summary>
    Private Sub PELVETIX_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim args As String = Environment.CommandLine
        For Each s As String In args.Split(New Char() {" "c})
            If s.Trim.ToLower = "-d" Then
                'force DORMELIN installdir directory
                myAlwaysAskForInstallDir = True
            End If
            If s.Trim.ToLower = "-w" Then
                'force wizard
                myAlwaysShowWizard = True
            End If
            If s.Trim.ToLower = "-f" Then
                'feedback commands
                myFeedback = True
            End If
        Next

        ' Ready is handled by Case Else, hiding every panel while layout is computed; myUcs is
        ' still Nothing here, and only the ShowPackages case walks it.
        changeUiState(myStates.Ready)

        ' Starts disabled; CheckBox_accept_CheckedChanged enables it once the EULA box is checked.
        Button_copyright.Enabled = False

        'Look for Documents and settings
        ApplicationData = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
        CommonApplicationData = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)

        'Look for MyDocuments
        Dim mydocuments As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
        MyFsxData = mydocuments & "\Flight Simulator X Files"
        MyEspData = mydocuments & "\ESP Files"

        'look for DORMELIN packages location
        myPackagesPath = CommonApplicationData & "\DORMELIN\DORMELIN_installer\installer_packages"
        If Not System.IO.Directory.Exists(myPackagesPath) Then
            System.IO.Directory.CreateDirectory(myPackagesPath)
        End If

        'Look for Scenery CFG location for FSX and ESP
        findFsPath()

        'Read installed packages from folder
        readNL2000Packages()

        ' Set the status of the next active states.
        For Each myPackage As DORMELIN_scenery_package In myPackages
            ' Activation flags come from each simulator's scenery configuration rather than from
            ' the saved package file; showNL2000Packages repeats this on every redraw.
            If myEspFound Then
                myPackage.ActiveESP = myEspSceneryCfg.getActivate(myPackage.Name)
            End If
            If myFsxFound Then
                myPackage.ActiveFsX = myFsxSceneryCfg.getActivate(myPackage.Name)
            End If
        Next

        'vertical line positioning
        Dim myVerline As Integer = Label_selectall.Height / 2
        '-----------------------------------------------------------

        Me.Top = 100
        Me.Left = 100
        ' Width is the exit button's right edge plus its top offset, so the right margin equals
        ' the top margin: Left 560, Width 20, Top 8 gives 588. Height uses the uninstall button's
        ' left offset in the same way.
        Me.Width = VE_ExitButton.Left + VE_ExitButton.Width + VE_ExitButton.Top
        Me.Height = Button_uninstall.Top + Button_uninstall.Height + Button_uninstall.Left


        'format my win32 form
        PictureBox3.Top = PictureBox1.Height
        PictureBox4.Top = PictureBox1.Height
        PictureBox2.Top = PictureBox1.Height + PictureBox3.Height

        ' The version label stays hidden; PictureBox3_DoubleClick draws its text instead.
        Label_Version.Visible = False
        '-----------------------------------------------------------

        'positioneren buttons en panelen.
        Label_installing.Left = Label_installed_packages.Left
        Label_installed_packages.Top = PictureBox2.Top
        Label_installing.Top = PictureBox2.Top


        ' The panels that replace the package list share one origin, 20 pixels right and 10 down
        ' from the bottom-left of the list header.
        Dim myTop = Label_installed_packages.Top + Label_installed_packages.Height
        Dim myLeft = Label_installed_packages.Left
        Dim myPanelTop = myTop + 10
        Dim myPanelLeft = myLeft + 20


        Panel_firsttime.Left = myPanelLeft
        Panel_firsttime.Top = myPanelTop
        Panel_copyright.Left = myPanelLeft
        Panel_copyright.Top = myPanelTop
        Panel_dormelin_directory.Left = myPanelLeft
        Panel_dormelin_directory.Top = myPanelTop
        Panel_package_directory.Left = myPanelLeft
        Panel_package_directory.Top = myPanelTop

        ' myVerline is half the select-all label height, and assigning it to an Integer rounds
        ' half to even, so a height of 13 gives 6. The list panel is inset by it and ends two such
        ' gaps above Label_selectall.
        Panel_packages.Left = myLeft + myVerline
        Panel_packages.Top = myTop + myVerline
        Panel_packages.Height = Label_selectall.Top - Panel_packages.Top - myVerline - myVerline


        Button_AddPackage.Left = Button_uninstall.Left
        ' Add's top is PictureBox2.Top plus its own left offset, which mirrors the uninstall
        ' button's left inset.
        Button_AddPackage.Top = PictureBox2.Top + Button_AddPackage.Left


        Button_CheckNew.Left = Button_AddPackage.Left
        Button_CheckNew.Top = Button_AddPackage.Top + Button_AddPackage.Height + 10

        ' Recomputed after Me.Height was derived from the old position: the uninstall button now
        ' sits the version label's height plus 10 pixels above the bottom.
        Button_uninstall.Top = Me.Height - Label_Version.Height - Button_uninstall.Height - 10

        ' Title buttons are laid out right to left from the exit button, each one button width
        ' apart, with help set off by an extra myVerline gap.
        VE_MaxButton.Left = VE_ExitButton.Left - VE_MinButton.Width
        VE_MaxButton.Top = VE_ExitButton.Top
        VE_MinButton.Left = VE_MaxButton.Left - VE_MinButton.Width
        VE_MinButton.Top = VE_ExitButton.Top
        VE_HelpButton.Left = VE_MinButton.Left - VE_HelpButton.Width - myVerline
        VE_HelpButton.Top = VE_ExitButton.Top
        '-----------------------------------------------------------

        'Window kader tekenen.
        Dim LIN_0 As New PictureBox
        ' Three 1-pixel picture boxes draw the left, right and bottom border of the borderless
        ' window, with no top edge; BringToFront keeps them above the other controls.
        LIN_0.Height = Me.Height
        LIN_0.Width = 1
        LIN_0.Top = 0
        LIN_0.Left = 0
        LIN_0.BackColor = System.Drawing.Color.FromArgb(84, 86, 128)
        Dim LIN_1 As New PictureBox
        LIN_1.Height = Me.Height
        LIN_1.Width = 1
        LIN_1.Top = 0
        LIN_1.Left = Me.Width - 1
        LIN_1.BackColor = System.Drawing.Color.FromArgb(84, 86, 128)
        Dim LIN_2 As New PictureBox
        LIN_2.Height = 1
        LIN_2.Width = Me.Width
        LIN_2.Top = Me.Height - 1
        LIN_2.Left = 0
        LIN_2.BackColor = System.Drawing.Color.FromArgb(84, 86, 128)
        Me.Controls.Add(LIN_0)
        Me.Controls.Add(LIN_1)
        Me.Controls.Add(LIN_2)
        LIN_0.BringToFront()
        LIN_1.BringToFront()
        LIN_2.BringToFront()


        'first time or forced wizard
        If myPackages.Count = 0 Or myAlwaysShowWizard = True Then
            'first time install or forced => run wizard.
            'timeout hoeft niet, I want to put the title and buttons on the first screen.
            Timer1.Interval = 100
            ' Starting the wizard from Timer1 after 100 ms lets Load return and the form show
            ' before the wizard's wait loops start pumping messages.
            Timer1.Start()
        Else
            ' With packages present and no -w flag, the list is shown directly.
            showNL2000Packages()
        End If


        Dim version As String = ""
        Try
            ' Version comes from the assembly at the executable path; any failure leaves
            ' Label_Version empty.
            version = Assembly.LoadFile(Application.ExecutablePath).GetName.Version.ToString
        Catch ex As Exception
        End Try
        Label_Version.Text = version

    End Sub

    'Find Flightsim via files and registry.
    Private Sub findFsPath()
        ' ErrorLevel sums one bit per step: 1 Fsx found, 2 Fsx machine key empty, 4 Fsx user key
        ' empty, 8 Esp found, 16 Esp machine key empty, 32 Esp user key empty. Fsx found with both
        ' registry lookups empty and Esp absent gives 1+2+4 = 7, shown in the message below.
        Dim ErrorLevel As Integer = 0

        'FSX
        myFsxDataPath = ApplicationData & "\Microsoft\FSX"
        myFsxSceneryCfgFileName = CommonApplicationData & "\Microsoft\FSX\Scenery.CFG"
        ' Fsx counts as found only when both its per-user fsx.CFG and its all-users Scenery.CFG
        ' exist; And evaluates both File.Exists calls.
        myFsxFound = IO.File.Exists(myFsxDataPath & "\fsx.CFG") And IO.File.Exists(myFsxSceneryCfgFileName)

        If myFsxFound Then
            ErrorLevel += 1
            'FSX - Scenery.CFG found

            myFsxSceneryCfg = New FS_SceneryCfg_Handler
            ' The configuration is loaded once here, and this one handler serves every later read
            ' and change.
            myFsxSceneryCfg.Load(myFsxSceneryCfgFileName)

            Dim myKey As RegistryKey
            myKey = Registry.LocalMachine
            myKey = myKey.OpenSubKey("SOFTWARE\Microsoft\Microsoft Games\Flight Simulator\10.0")
            ' A missing key or value reads as Nothing, which compares equal to "" in VB and sends
            ' the lookup on to the current-user hive.
            myFsxExePath = Replace(myKey?.GetValue("AppPath"), "\\", "\")
            If myFsxExePath = "" Then
                ErrorLevel += 2
                'FSX - wrong values in MSI

                myKey = Registry.CurrentUser
                myKey = myKey.OpenSubKey("SOFTWARE\Microsoft\Microsoft Games\Flight Simulator\10.0")
                myFsxExePath = Replace(myKey?.GetValue("AppPath"), "\\", "\")
                If myFsxExePath = "" Then
                    ErrorLevel += 4
                    'FSX - wrong values in ACN
                End If
            End If

        End If

        'ESP
        myEspDataPath = ApplicationData & "\Microsoft\ESP"
        myEspSceneryCfgFileName = CommonApplicationData & "\Microsoft\ESP\Scenery.CFG"
        myEspFound = IO.File.Exists(myEspDataPath & "\esp.CFG") And IO.File.Exists(myEspSceneryCfgFileName)

        If myEspFound Then
            ErrorLevel += 8
            'ESP - Scenery.CFG found

            myEspSceneryCfg = New FS_SceneryCfg_Handler
            myEspSceneryCfg.Load(myEspSceneryCfgFileName)


            Dim myKey As RegistryKey
            myKey = Registry.LocalMachine
            myKey = myKey.OpenSubKey("SOFTWARE\Microsoft\Microsoft ESP\1.0")
            myEspExePath = Replace(myKey?.GetValue("AppPath"), "\\", "\")
            If myEspExePath = "" Then
                ErrorLevel += 16
                'ESP - wrong values in MSI

                myKey = Registry.CurrentUser
                myKey = myKey.OpenSubKey("SOFTWARE\Microsoft\Microsoft ESP\1.0")
                myEspExePath = Replace(myKey?.GetValue("AppPath"), "\\", "\")
                If myEspExePath = "" Then
                    ErrorLevel += 32
                    'ESP - wrong values in ACN
                End If
            End If
        End If

        ' The data paths are always non-empty concatenations, so the test turns on the Found flags
        ' and exe paths: at least one simulator needs its config files and an AppPath from either
        ' registry hive.
        If Not (((myFsxFound And myFsxDataPath <> "" And myFsxExePath <> "") Or (myEspFound And myEspDataPath <> "" And myEspExePath <> ""))) Then
            MsgBox("Unable to locate Microsoft Flightsimulator" & " (code " & ErrorLevel & ")", MsgBoxStyle.OkOnly, "DORMELIN installer")
            Application.Exit()
        End If
    End Sub

    'Read all installed DORMELIN packages
    Private Sub readNL2000Packages()
        ' myPackages is rebuilt from scratch from the packages folder on each call; row controls
        ' are not touched here.
        myPackages = New Collection
        Dim file As String
        Dim myNL2000Packages = IO.Directory.GetFiles(myPackagesPath)
        Dim myNL2000Package As DORMELIN_scenery_package
        For Each file In myNL2000Packages
            ' Files ending in ".nl2" in any case are loaded, as the wizard installs them.
            If Path.GetExtension(file).ToLower = ".nl2" Then
                myNL2000Package = New DORMELIN_scenery_package
                myNL2000Package.readPackage(file)
                myNL2000Package.FileName = file

                ' Each loaded package overwrites myNL2000Directory, so it ends as the InstallPath
                ' of the last .nl2 file enumerated; with no such file the previous value is kept.
                myNL2000Directory = myNL2000Package.InstallPath

                ' A second file with a name already loaded makes Collection.Add throw an
                ' ArgumentException.
                myPackages.Add(myNL2000Package, myNL2000Package.Name)
            End If
        Next
    End Sub

    'Show DORMELIN packages in add/remove screen
    Private Sub showNL2000Packages()
        Dim myUc As PELVETIX_Installer_package_control
        myTop = 0
        myUcs = New Collection

        ' myUcs was just replaced by an empty collection, so the ShowPackages case finds no
        ' selected row and hides the uninstall button.
        changeUiState(myStates.ShowPackages)

        ' Old rows, including any progress bar left by an install, are removed before the rows are
        ' rebuilt.
        Me.Panel_packages.Controls.Clear()

        For Each myPackage As DORMELIN_scenery_package In myPackages

            ' Activation is re-read from each found simulator's scenery configuration on every
            ' redraw.
            If myFsxFound Then
                myPackage.ActiveFsX = myFsxSceneryCfg.getActivate(myPackage.Name)
            End If
            If myEspFound Then
                myPackage.ActiveESP = myEspSceneryCfg.getActivate(myPackage.Name)
            End If

            myUc = New PELVETIX_Installer_package_control
            myUc.Package = myPackage
            ' Each row's simulator toggles are enabled only for simulators found at startup.
            myUc.EnableFsX(myFsxFound)
            myUc.EnableESP(myEspFound)

            Me.Panel_packages.Controls.Add(myUc)
            myUcs.Add(myUc)

            myUc.Top = myTop
            ' Toggle events write the scenery configuration; selection events reapply ShowPackages
            ' so the uninstall button follows the selection.
            AddHandler myUc.SetStateFsX, AddressOf SetStateRequestFsX
            AddHandler myUc.SetStateESP, AddressOf SetStateRequestESP

            AddHandler myUc.Selected, AddressOf SelectRequest
            AddHandler myUc.Deselected, AddressOf DeselectRequest

            ' Rows overlap by one pixel so adjacent borders merge; with 40-pixel rows the tops are
            ' 0, 39, 78.
            myTop += myUc.Height - 1
        Next

        ' ShowPackages hid Label_empty, so for an empty list it is shown here afterwards, 200
        ' pixels right of and below the list header, and select-all is hidden.
        If myPackages.Count = 0 Then
            Label_empty.Visible = True
            Label_empty.Top = Label_installed_packages.Top + 200
            Label_empty.Left = Label_installed_packages.Left + 200
            Label_selectall.Visible = False
        End If

        ' Selection starts cleared on every rebuild, so the first select-all click selects every
        ' row.
        mySelectAll = False

        ' Timer2 moves focus to the list after 100 ms; see Timer2_Tick.
        Timer2.Interval = 100
        Timer2.Start()
    End Sub

    'Uninstall one DORMELIN pakage
    Private Sub Uninstallrequest(ByVal Package As DORMELIN_scenery_package)
        ' Refuses when any other installed package names this one in its comma-separated
        ' Prerequired, with names compared exactly and without trimming. With B requiring "A,C",
        ' uninstalling A lists B in the message and removes nothing.
        Dim Message As String = ""
        Dim Depends() As String
        For Each myPackage As DORMELIN_scenery_package In myPackages
            If myPackage.Name <> Package.Name Then
                Depends = myPackage.Prerequired.Split(New Char() {","c})
                ' Splitting an empty Prerequired yields one empty element, so an empty first
                ' element means no prerequisites.
                If Depends(0) <> "" Then
                    For i = 0 To Depends.Length - 1
                        If Depends(i) = Package.Name Then
                            If Message = "" Then
                                Message = "Unable to uninstall  """ & Package.Name & """." & vbCrLf & "Package is required for:" & vbCrLf
                            End If
                            Message = Message & "  " & myPackage.Name & vbCrLf
                        End If
                    Next
                End If
            End If
        Next
        If Message <> "" Then
            MsgBox(Message, MsgBoxStyle.OkOnly, "DORMELIN installer")
        Else

            ' The wait cursor is set and messages pumped so it shows before the blocking uninstall
            ' call.
            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            Package.uninstallPackage(myFsxExePath, myEspExePath, MyFsxData, MyEspData)

            Me.Cursor = Cursors.Default

            ' After the files are uninstalled, the package's area is removed from each found
            ' simulator's scenery configuration.
            If myFsxFound Then
                myFsxSceneryCfg.deleteArea(Package.Name)
            End If
            If myEspFound Then
                myEspSceneryCfg.deleteArea(Package.Name)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Selection changes re-run ShowPackages so the uninstall button tracks whether any row is
    ''' selected, then focus returns to the list panel.
    ''' </summary>
    Private Sub SelectRequest(ByVal Sender As PELVETIX_Installer_package_control, ByVal button As MouseButtons)
        changeUiState(myStates.ShowPackages)
        Panel_packages.Focus()
    End Sub
    Private Sub DeselectRequest(ByVal Sender As PELVETIX_Installer_package_control, ByVal button As MouseButtons)
        changeUiState(myStates.ShowPackages)
        Panel_packages.Focus()
    End Sub

    ''' <summary>
    ''' Writes the row's new Fsx activation to the scenery configuration when Fsx was found, then
    ''' re-saves the package file in the packages folder under its existing file name so the flag is
    ''' stored there as well.
    ''' </summary>
    Private Sub SetStateRequestFsX(ByVal Package As DORMELIN_scenery_package)
        If myFsxFound Then
            myFsxSceneryCfg.activateArea(Package.Name, Package.ActiveFsX)
        End If
        Package.savePackage(myPackagesPath & "\" & Path.GetFileName(Package.FileName), False, 0)
    End Sub
    ''' <summary>
    ''' Esp version of SetStateRequestFsX.
    ''' </summary>
    Private Sub SetStateRequestESP(ByVal Package As DORMELIN_scenery_package)
        If myEspFound Then
            myEspSceneryCfg.activateArea(Package.Name, Package.ActiveESP)
        End If
        Package.savePackage(myPackagesPath & "\" & Path.GetFileName(Package.FileName), False, 0)
    End Sub

    Private Sub Button_AddPackage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_AddPackage.Click
        addPackage()
    End Sub

    'Add one DORMELIN package (after a popup window)
    Private Sub addPackage()
        changeUiState(myStates.AddPackagePopup) 'hide the background for non-related actions

        ' Chosen file paths; a cancelled dialog leaves it empty, and the method then only
        ' refreshes the list.
        Dim NL2000Nl2files As New Collection

        OpenFileDialog1.Filter = "DORMELIN scenery package (*.nl2)|*.nl2"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.Title = "Add DORMELIN scenery package"

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            For i = 0 To OpenFileDialog1.FileNames.Length - 1
                NL2000Nl2files.Add(OpenFileDialog1.FileNames(i))
            Next
        End If

        Dim myFilename As String


        ' Files are installed by priority from 6 down to 0, each in the pass whose level equals
        ' getPriority, so a file whose priority is outside 0 to 6 is never installed. With files
        ' of priority 2 and 6, the 6 installs first.
        For myInstallLevel As Integer = 6 To 0 Step -1
            For Each myFilename In NL2000Nl2files
                If getPriority(myFilename) = myInstallLevel Then
                    ' An exception from one file is shown with its full text, and the remaining
                    ' files still install.
                    Try
                        installPackage(myFilename)
                    Catch ex As Exception
                        MessageBox.Show(ex.ToString)
                    End Try
                End If
            Next
        Next

        'refresh de lijst van geinstalleerde packages.
        readNL2000Packages()
        ' The rebuilt list replaces the progress bar that installPackage put into Panel_packages.
        showNL2000Packages()

    End Sub

    'Install one DORMELIN Package.
    Private Sub installPackage(ByVal filename As String)
        ' Uses the form-level field, so the exit button can reach the package being installed.
        myPackage = New DORMELIN_scenery_package
        myPackage.readPackage(filename)

        ' Prerequired is a comma-separated list of package names; an empty string splits to one
        ' empty element.
        Dim myPreRequired() As String = myPackage.Prerequired.Split(New Char() {","c})
        Dim myPreRequired_Found As Integer = 0

        'Check Already installed.
        For Each np As DORMELIN_scenery_package In myPackages
            ' A package of the same name may be replaced. On Yes the old one is uninstalled, its
            ' scenery areas removed and myPackages re-read before the install continues; on No the
            ' method returns with nothing changed.
            If np.Name = myPackage.Name Then
                If Not MsgBox("Unable to install  """ & myPackage.Name & """." & vbCrLf & "This package is already installed" & vbCrLf & vbCrLf & "Do you want to replace the existing package?", MsgBoxStyle.YesNo, "DORMELIN installer") = MsgBoxResult.Yes Then
                    Return
                End If

                np.uninstallPackage(myFsxExePath, myEspExePath, MyFsxData, MyEspData)
                If myFsxFound Then
                    myFsxSceneryCfg.deleteArea(np.Name)
                End If
                If myEspFound Then
                    myEspSceneryCfg.deleteArea(np.Name)
                End If

                readNL2000Packages()
            End If
            ' Check for pre-required, not searching for myInstallLevel!
            For i = 0 To myPreRequired.Length - 1
                ' Counts installed packages whose name equals an entry of the list exactly.
                If np.Name = myPreRequired(i) Then
                    myPreRequired_Found += 1
                End If
            Next
        Next

        ' Check for pre-required, not searching for myInstallLevel!
        If myPreRequired(0) <> "" Then
            ' Every listed name must be matched: with Prerequired "A,B" and only A installed the
            ' count is 1 against a length of 2, so the install is refused with a message.
            If myPreRequired_Found <> myPreRequired.Length Then
                MsgBox("Unable to install  """ & myPackage.Name & """." & vbCrLf & "Please install pre-required packages first." & vbCrLf & vbCrLf & "Pre-required: " & myPackage.Prerequired, MsgBoxStyle.OkOnly, "DORMELIN installer")
                Return
            End If
        End If


        'First time, the dormelin installdir is unknown => ask installdir
        If myNL2000Directory = "" Or myAlwaysAskForInstallDir = True Then
            'refresh default dormelin dir.
            If myNL2000Directory <> "" Then
                ' A known directory is offered as the default in the text box.
                TextBox_dormelin_directory.Text = myNL2000Directory
            End If

            ' Shows the directory panel and polls every 100 ms, pumping messages, until
            ' Button_select_dormelin_directory_Click hides it by switching state; exit ends the
            ' wait and the install.
            changeUiState(myStates.SelectNl2000Dir)

            'wait until form is hidden (done by button function)
            While Panel_dormelin_directory.Visible = True
                If myExit Then Return
                Call Threading.Thread.Sleep(100)
                Application.DoEvents()
            End While
        End If


        ' Without a directory nothing is installed and the method returns without a message.
        If myNL2000Directory <> "" Then

            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            ' For the duration of the install the package list is swapped for a single progress
            ' row with a 0 to 100 range.
            Label_installed_packages.Visible = False
            Label_installing.Visible = True
            u_progress = New PELVETIX_Progressbar
            u_progress.package = myPackage
            Me.Panel_packages.Controls.Clear()
            Me.Panel_packages.Controls.Add(u_progress)

            u_progress.Top = 0
            u_progress.Minimum = 0
            u_progress.Maximum = 100
            u_progress.Value = 0
            Me.Panel_packages.ScrollControlIntoView(u_progress)
            myTop += u_progress.Height

            Application.DoEvents()

            ' The package reports progress and the current file through these events, which update
            ' the progress row and pump messages so the window keeps repainting.
            AddHandler myPackage.ProgressIndication, AddressOf InstallProgress
            AddHandler myPackage.ProgressFilename, AddressOf InstallFilename

            ' Runs synchronously on the UI thread. If the exit button set ShuttingDown during it,
            ' the scenery registration and save below are skipped.
            myPackage.installPackage(filename, myNL2000Directory, myFsxExePath, myEspExePath, MyFsxData, MyEspData)
            myPackage.InstallPath = myNL2000Directory

            If Not myPackage.ShuttingDown Then

                'Create scenery area
                Dim myArea As New FS_SceneryArea
                ' The area is titled with the package Name, the key that getActivate, activateArea
                ' and deleteArea use to find it.
                myArea.Active = True
                myArea.Required = myPackage.Required
                myArea.Title = myPackage.Name
                ' Example: InstallPath "c:\DORMELIN" with DestDir "X" gives "c:\DORMELIN\X".
                myArea.Local = myPackage.InstallPath & "\" & myPackage.DestDir
                If myFsxFound Then
                    ' Any area with the same title is deleted first, so a reinstall leaves one
                    ' entry.
                    myFsxSceneryCfg.deleteArea(myArea.Title)
                    myFsxSceneryCfg.addArea(myArea)
                End If
                If myEspFound Then
                    myEspSceneryCfg.deleteArea(myArea.Title)
                    myEspSceneryCfg.addArea(myArea)
                End If

                ' A new install is marked active in each found simulator. The package file is
                ' saved to the packages folder under the source's file name, which is what
                ' readNL2000Packages loads next time.
                myPackage.ActiveESP = myEspFound
                myPackage.ActiveFsX = myFsxFound
                myPackage.savePackage(myPackagesPath & "\" & Path.GetFileName(filename), False, 0)

                myPackages.Add(myPackage, myPackage.Name)

                Me.Cursor = Cursors.Default

            End If
        End If

    End Sub

    ''' <summary>
    ''' Progress handlers; DoEvents lets the bar repaint while the install blocks the UI thread.
    ''' </summary>
    Private Sub InstallProgress(ByVal value As Integer)
        u_progress.Value = value
        Application.DoEvents()
    End Sub
    Private Sub InstallFilename(ByVal filename As String)
        u_progress.FileProgress = filename
        Application.DoEvents()
    End Sub


    ''' <summary>
    ''' The folder browser starts at the directory currently typed in the text box.
    ''' </summary>
    Private Sub Button_browse_dormelin_directory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_browse_dormelin_directory.Click
        With FolderBrowserDialog1
            .Description = "Select a default DORMELIN install directory"
            .SelectedPath = TextBox_dormelin_directory.Text
            If .ShowDialog() = DialogResult.OK Then
                TextBox_dormelin_directory.Text = .SelectedPath
            End If
        End With
    End Sub

    ''' <summary>
    ''' Rejects any path containing "program files" anywhere or "c:\windows", ignoring case:
    ''' "D:\Program Files\X" and "C:\WINDOWS\x" are refused, "D:\Windows" is accepted. On acceptance
    ''' the directory is stored, and the state change hides the panel, ending the wait loop in
    ''' installPackage.
    ''' </summary>
    Private Sub Button_select_dormelin_directory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_select_dormelin_directory.Click
        If TextBox_dormelin_directory.Text.ToLower.Contains("program files") Or TextBox_dormelin_directory.Text.ToLower.Contains("c:\windows") Then
            MsgBox("Unable to install DORMELIN into " & TextBox_dormelin_directory.Text & "." & vbCrLf & "Please select another directory.", MsgBoxStyle.OkOnly, "DORMELIN installer")
        Else
            myNL2000Directory = TextBox_dormelin_directory.Text
            changeUiState(myStates.AddPackagePopup)
        End If
    End Sub

    ''' <summary>
    ''' Flags the running install and the wait loops before asking the application to exit.
    ''' </summary>
    Private Sub VE_ExitButton_buttonPressedExit() Handles VE_ExitButton.buttonPressedExit
        If Not IsNothing(myPackage) Then
            myPackage.ShuttingDown = True
        End If
        myExit = True
        Application.Exit()
    End Sub

    Private Sub VE_MinButton_buttonPressedMin() Handles VE_MinButton.buttonPressedMin
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        myX = e.X
        myY = e.Y
    End Sub

    ''' <summary>
    ''' Dragging moves the window one pixel per MouseMove toward the pointer, compared with the
    ''' MouseDown point. Horizontal movement wins, and the window moves vertically only when X is
    ''' unchanged.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If e.Button = MouseButtons.Left Then
            If myX > e.X Then
                Me.Left = Me.Left - 1
            ElseIf myX < e.X Then
                Me.Left = Me.Left + 1
            ElseIf myY > e.Y Then
                Me.Top = Me.Top - 1
            ElseIf myY < e.Y Then
                Me.Top = Me.Top + 1
            End If
        End If
    End Sub

    Private Sub Button_uninstall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_uninstall.Click

        ' Lists selected rows matched to myPackages by Name, in myPackages order; the popup state
        ' below hides the other actions while the dialog is open.
        Dim label As String = "Are you sure you want to uninstall these packages:" & vbCrLf
        For Each myPackage As DORMELIN_scenery_package In myPackages
            For Each myUc As PELVETIX_Installer_package_control In myUcs
                If myUc.Package.Name = myPackage.Name Then
                    If myUc.IsSelected Then
                        label += "   " & myPackage.Name & vbCrLf
                    End If
                End If
            Next
        Next

        changeUiState(myStates.UninstallPopup)

        If MsgBox(label, MsgBoxStyle.YesNo, "DORMELIN installer") = MsgBoxResult.Yes Then

            ' Removal runs from priority 0 up to 6, the reverse of the install order, and
            ' myPackages is re-read after each one so Uninstallrequest's dependency check sees
            ' only packages still in the folder.
            For install_level As Integer = 0 To 6
                For Each myUc As PELVETIX_Installer_package_control In myUcs
                    If myUc.IsSelected Then
                        If getPriority(myUc.Package.FileName) = install_level Then
                            Uninstallrequest(myUc.Package)
                            readNL2000Packages()
                        End If
                    End If
                Next
            Next

            'refresh de lijst van geinstalleerde packages.
            readNL2000Packages()
            showNL2000Packages()
        Else
            ' On No the list view returns unchanged.
            changeUiState(myStates.ShowPackages)
        End If
    End Sub

    ''' <summary>
    ''' Applies value to every row except one whose package Name equals exceptThis's; Nothing means
    ''' all rows.
    ''' </summary>
    Private Sub SelectAll(ByVal value As Boolean, ByVal exceptThis As PELVETIX_Installer_package_control)
        mySelectAll = value
        For Each myUc As PELVETIX_Installer_package_control In myUcs
            If IsNothing(exceptThis) Then
                myUc.SelectControl(mySelectAll, MouseButtons.None)
            Else
                If exceptThis.Package.Name <> myUc.Package.Name Then
                    myUc.SelectControl(mySelectAll, MouseButtons.None)
                End If
            End If
        Next
    End Sub

    Private Sub Label_selectall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label_selectall.Click
        ' Each click selects all rows if the last click cleared them, otherwise clears them all.
        SelectAll(Not mySelectAll, Nothing)
    End Sub

    'Change state of UI (and hide the panels).
    Private Sub changeUiState(ByVal NewState As myStates)
        ' Each case sets the visibility of the panels and buttons in full, then myState is stored
        ' and messages pumped so the change paints before any wait loop runs. ShowPackages walks
        ' myUcs, so showNL2000Packages must have set that collection first.
        Select Case NewState
            Case myStates.ShowPackages
                Button_AddPackage.Visible = True
                ' The check-new button appears only with the -f flag.
                If myFeedback Then
                    Button_CheckNew.Visible = True
                End If
                Panel_packages.Visible = True
                Label_selectall.Visible = True
                Label_Eula.Visible = True

                Label_installed_packages.Visible = True
                ' Uninstall is shown only while at least one row is selected.
                Button_uninstall.Visible = False
                For Each myUc As PELVETIX_Installer_package_control In myUcs
                    If myUc.IsSelected Then
                        Button_uninstall.Visible = True
                    End If
                Next
                Label_empty.Visible = False

                Label_installing.Visible = False

                Panel_dormelin_directory.Visible = False
                Panel_firsttime.Visible = False
                Panel_package_directory.Visible = False
                Panel_copyright.Visible = False

            ' AddPackagePopup and UninstallPopup keep the list visible but hide every action, so
            ' nothing else can be started during a dialog or install.
            Case myStates.AddPackagePopup
                Label_installed_packages.Visible = True
                Panel_packages.Visible = True

                Button_AddPackage.Visible = False
                Button_CheckNew.Visible = False
                Button_uninstall.Visible = False

                Panel_dormelin_directory.Visible = False
                Panel_firsttime.Visible = False
                Panel_package_directory.Visible = False
                Label_selectall.Visible = False
                Label_Eula.Visible = False
                Label_installing.Visible = False
                Label_empty.Visible = False
                Panel_copyright.Visible = False

            Case myStates.UninstallPopup
                Label_installed_packages.Visible = True
                Panel_packages.Visible = True

                Button_AddPackage.Visible = False
                Button_CheckNew.Visible = False
                Button_uninstall.Visible = False
                Panel_dormelin_directory.Visible = False
                Panel_firsttime.Visible = False
                Panel_package_directory.Visible = False
                Label_selectall.Visible = False
                Label_Eula.Visible = False
                Label_installing.Visible = False
                Label_empty.Visible = False
                Panel_copyright.Visible = False

            Case myStates.SelectNl2000Dir
                Panel_dormelin_directory.Visible = True

                Label_installed_packages.Visible = False
                Panel_packages.Visible = False
                Panel_firsttime.Visible = False
                Panel_package_directory.Visible = False

                Button_AddPackage.Visible = False
                Button_CheckNew.Visible = False
                Button_uninstall.Visible = False
                Label_selectall.Visible = False
                Label_Eula.Visible = False
                Label_installing.Visible = False
                Label_empty.Visible = False
                Panel_copyright.Visible = False

            Case myStates.FirstTimeWizard
                Button_AddPackage.Visible = False
                Button_CheckNew.Visible = False
                Button_uninstall.Visible = False
                Panel_dormelin_directory.Visible = False
                Panel_packages.Visible = False
                Panel_firsttime.Visible = True
                Panel_package_directory.Visible = False

                Label_selectall.Visible = False
                Label_Eula.Visible = False
                Label_installed_packages.Visible = False
                Label_installing.Visible = False
                Label_empty.Visible = False
                Panel_copyright.Visible = False

            Case myStates.Eula
                RichTextBox1.Text = getEulaText("eula_en.txt")

                Button_AddPackage.Visible = False
                Button_CheckNew.Visible = False
                Button_uninstall.Visible = False
                Panel_dormelin_directory.Visible = False
                Panel_packages.Visible = False
                Panel_firsttime.Visible = False
                Panel_package_directory.Visible = False

                Label_selectall.Visible = False
                Label_Eula.Visible = False
                Label_installed_packages.Visible = False
                Label_installing.Visible = False
                Label_empty.Visible = False

                ' The first-run EULA starts unchecked, which disables Button_copyright through
                ' CheckBox_accept_CheckedChanged until the user accepts.
                Me.CheckBox_accept.Checked = False

                Panel_copyright.Visible = True

            Case myStates.ShowEula
                RichTextBox1.Text = getEulaText("eula_en.txt")
                Button_AddPackage.Visible = False
                Button_CheckNew.Visible = False
                Button_uninstall.Visible = False
                Panel_dormelin_directory.Visible = False
                Panel_packages.Visible = False
                Panel_firsttime.Visible = False
                Panel_package_directory.Visible = False

                Label_selectall.Visible = False
                Label_Eula.Visible = False
                Label_installed_packages.Visible = False
                Label_installing.Visible = False
                Label_empty.Visible = False

                ' The EULA reopened from the list starts checked, so the button is enabled and,
                ' with myState at ShowEula, leads back to the list.
                Me.CheckBox_accept.Checked = True

                Panel_copyright.Visible = True

            Case myStates.SelectPackageDir
                Button_AddPackage.Visible = False
                Button_CheckNew.Visible = False
                Button_uninstall.Visible = False
                Panel_dormelin_directory.Visible = False
                Panel_packages.Visible = False
                Panel_firsttime.Visible = False
                Panel_package_directory.Visible = True

                Label_selectall.Visible = False
                Label_Eula.Visible = False
                Label_installed_packages.Visible = False
                Label_installing.Visible = False
                Label_empty.Visible = False
                Panel_copyright.Visible = False

            ' Unknown and Ready hide every panel and button.
            Case Else
                Button_AddPackage.Visible = False
                Button_CheckNew.Visible = False
                Button_uninstall.Visible = False
                Panel_dormelin_directory.Visible = False
                Panel_packages.Visible = False
                Panel_firsttime.Visible = False
                Panel_package_directory.Visible = False

                Label_selectall.Visible = False
                Label_Eula.Visible = False
                Label_installed_packages.Visible = False
                Label_installing.Visible = False
                Label_empty.Visible = False
                Panel_copyright.Visible = False
        End Select
        myState = NewState
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs the first-time flow once, stopping the timer at once. It shows in turn the EULA (only
    ''' when no package is installed), the wizard panel and, if RadioButton1 is chosen, the package
    ''' directory panel. Each is waited for by polling its Visible flag every 100 ms, and myExit
    ''' ends the flow at any wait.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim myPackage As DORMELIN_scenery_package
        Dim myFilename As String
        Dim myFiles() As String
        Timer1.Stop()

        If myPackages.Count = 0 Then
            Me.RichTextBox1.Text = getEulaText("eula_en.txt")
            changeUiState(myStates.Eula)
            Application.DoEvents()
            ' Button_copyright_Click hides the EULA panel by switching to FirstTimeWizard, and
            ' only once the box is checked.
            While Panel_copyright.Visible = True
                If myExit Then Return
                Application.DoEvents()
                Call Threading.Thread.Sleep(100)
            End While
        End If


        changeUiState(myStates.FirstTimeWizard)
        Application.DoEvents()
        ' Button_wizard_select_Click hides the wizard panel; the radio button choice is read after
        ' it closes.
        While Panel_firsttime.Visible = True
            If myExit Then Return
            Application.DoEvents()
            Call Threading.Thread.Sleep(100)
        End While

        If RadioButton1.Checked Then
            'action => install => need dir to run.
            changeUiState(myStates.SelectPackageDir)
            Application.DoEvents()
            ' Button_select_package_directory_Click hides the panel. Its button is enabled only
            ' while the typed directory exists and holds at least one .nl2 file.
            While Panel_package_directory.Visible = True
                If myExit Then Return
                Application.DoEvents()
                Call Threading.Thread.Sleep(100)
            End While

            'action => install
            changeUiState(myStates.AddPackagePopup)
            ' Files in the chosen directory are installed by priority from 6 down to 0, and
            ' myPackages is re-read after each level so later prerequisite checks see the packages
            ' installed at higher levels.
            myFiles = IO.Directory.GetFiles(TextBox_package_directory.Text)
            For myInstallLevel As Integer = 6 To 0 Step -1
                For Each myFilename In myFiles
                    If Path.GetExtension(myFilename).ToLower = ".nl2" Then
                        If getPriority(myFilename) = myInstallLevel Then
                            myPackage = New DORMELIN_scenery_package
                            myPackage.readPackage(myFilename)
                            Try
                                installPackage(myFilename)
                            Catch ex As Exception
                                MessageBox.Show(ex.ToString)
                            End Try
                        End If
                    End If
                Next
                readNL2000Packages()
            Next
        End If
        ' Whether or not anything was installed, the list is rebuilt and shown.
        readNL2000Packages()
        showNL2000Packages()
    End Sub


    Private Sub Button_wizard_select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_wizard_select.Click
        Panel_firsttime.Visible = False
    End Sub

    Private Sub Button_browse_package_directory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_browse_package_directory.Click
        With FolderBrowserDialog1
            .Description = "Select the directory where the DORMELIN scenery package files are located."
            If .ShowDialog() = DialogResult.OK Then
                TextBox_package_directory.Text = .SelectedPath()
            End If
        End With
    End Sub

    Private Sub Button_select_package_directory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_select_package_directory.Click
        Panel_package_directory.Visible = False
    End Sub

    ''' <summary>
    ''' Enables the select button only while the panel is visible, the typed directory exists and it
    ''' holds a file with a .nl2 extension in any case; in every other case the button is disabled
    ''' and Label_no_packages shown.
    ''' </summary>
    Private Sub TextBox_package_directory_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_package_directory.TextChanged
        If Me.Panel_package_directory.Visible Then
            If IO.Directory.Exists(TextBox_package_directory.Text) Then
                Dim nl2Files() As String = Array.FindAll(IO.Directory.GetFiles(TextBox_package_directory.Text), Function(f) Path.GetExtension(f).ToLower = ".nl2")
                If nl2Files.Length > 0 Then
                    Me.Button_select_package_directory.Enabled = True
                    Me.Label_no_packages.Visible = False
                    Return
                End If
            End If
        End If
        Me.Button_select_package_directory.Enabled = False
        Me.Label_no_packages.Visible = True
    End Sub

    ''' <summary>
    ''' Reads a text resource embedded alongside this form's type, whose namespace prefixes the
    ''' resource name, one byte at a time. Chr turns each byte into one character, so the text is
    ''' decoded as a single-byte encoding. A missing resource makes GetManifestResourceStream return
    ''' Nothing, and the first Read then throws.
    ''' </summary>
    Default Public ReadOnly Property getEulaText(ByVal filename As String) As String
        Get
            Dim myStream As System.IO.Stream
            Dim myAssembly As Assembly
            myAssembly = Assembly.GetExecutingAssembly()

            myStream = myAssembly.GetManifestResourceStream(Me.GetType(), filename)
            Dim s As String = ""


            Dim myBuffer(0) As Byte
            Dim i As Int32
            i = myStream.Read(myBuffer, 0, 1)
            While i > 0
                s = s & Chr(myBuffer(0))
                i = myStream.Read(myBuffer, 0, 1)
            End While
            myStream.Close()


            Return s
        End Get
    End Property

    Private Sub Button_copyright_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_copyright.Click
        ' myState tells the two EULA uses apart: from ShowEula the button returns to the list,
        ' otherwise a checked box advances to the wizard and so ends Timer1_Tick's EULA wait.
        If myState = myStates.ShowEula Then
            changeUiState(myStates.ShowPackages)
        Else
            If CheckBox_accept.Checked Then
                changeUiState(myStates.FirstTimeWizard)
            End If
        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' remove invisible focus cursor
        '  If not removed, it will start moving the form in some cases.

        Timer2.Stop()
        Panel_packages.Focus()
    End Sub


    ''' <summary>
    ''' Collects typed characters, with a backslash clearing the buffer; when the buffer is exactly
    ''' "fun", another resource replaces the EULA text. Once the buffer grows past that it cannot
    ''' match again until a backslash is typed.
    ''' </summary>
    Private Sub RichTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RichTextBox1.KeyPress
        If e.KeyChar = "\" Then
            myFun = ""
        Else
            myFun = myFun & e.KeyChar
        End If
        If myFun = "fun" Then
            RichTextBox1.Text = getEulaText("fun_eula.txt")
        End If
    End Sub

    Private Sub CheckBox_accept_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_accept.CheckedChanged
        ' Keeps Button_copyright enabled exactly while the accept box is checked.
        Button_copyright.Enabled = CheckBox_accept.Checked
    End Sub

    Private Sub LabelEula_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label_Eula.Click
        changeUiState(myStates.ShowEula)
    End Sub

    Private Sub LabelEula_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label_Eula.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub LabelEula_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label_Eula.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Label_selectall_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label_selectall.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub Label_selectall_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label_selectall.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The flag pictures switch the EULA text between the two embedded language resources.
    ''' </summary>
    Private Sub PictureBoxNL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxNL.Click
        RichTextBox1.Text = getEulaText("eula_nl.txt")
    End Sub

    Private Sub PictureBoxEN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxEN.Click
        RichTextBox1.Text = getEulaText("eula_en.txt")
    End Sub

    Private Sub PictureBox3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox3.DoubleClick
        ' Draws the version text onto PictureBox2 through CreateGraphics, so it is not kept and
        ' disappears when that area repaints. The y position is Me.Height - PictureBox2.Top -
        ' Label_Version.Height, for example 600 - 150 - 13 = 437, near the form's bottom in
        ' PictureBox2's coordinates.
        Using myg As Graphics = PictureBox2.CreateGraphics, myBrush As New System.Drawing.SolidBrush(Label_Version.ForeColor)
            myg.DrawString(Label_Version.Text, Label_Version.Font, myBrush, 16, Me.Height - PictureBox2.Top - Label_Version.Height)
        End Using
    End Sub

    Private Sub Button_CheckNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_CheckNew.Click
        ' Only in -f mode. Each package's Hash is joined after a comma, so hashes 12 and 34 give
        ' ",12,34" with a leading comma, and the address is opened with the default handler
        ' through Process.Start.
        If myFeedback = True Then
            Dim list As String = ""
            For Each myPackage As DORMELIN_scenery_package In myPackages
                list = list & "," & myPackage.Hash.ToString
            Next
            Process.Start("http://installer.example/install_v4/InstallerFeedback.php?packages=" & list)
        End If
    End Sub
End Class
