Imports PELVETIX

''' <summary>
''' The installer's jobs through PELVETIX_Main, set up as its Load and findFsPath set it up for
''' a machine with FSX alone, but in temp folders.
''' </summary>
Public Class InstallerTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own temp folder tree, its
    ''' own source folder from MakeSource and its own installer.
    ''' </summary>
    Private ReadOnly root As String = NewTempDir()
    Private ReadOnly source As String = MakeSource(root)
    ''' <summary>
    ''' The installer keeps its copy of each installed package here, and the installer's package
    ''' list is read from this folder.
    ''' </summary>
    Private ReadOnly packages As String = Path.Combine(root, "installer_packages")
    Private ReadOnly install As String = Path.Combine(root, "DORMELIN")
    Private ReadOnly fsx As String = Path.Combine(root, "FSX")
    Private ReadOnly cfgFile As String = Path.Combine(root, "Scenery.CFG")
    Private ReadOnly installer As New PELVETIX_Main

    ''' <summary>
    ''' The constructor stands in for the installer's startup: it sets the private path and state
    ''' fields by reflection, so no registry or file-system search runs. readNL2000Packages is
    ''' called once all the fields are set.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(packages)
        ' The CRLF line ends here make the handler write CRLF back, since Load picks vbCrLf when
        ' the text contains it. The vbCrLf joins in the Contains asserts below rely on this.
        File.WriteAllText(cfgFile, "[General]" & vbCrLf & "Title=FSX World Scenery" & vbCrLf)
        Dim cfg As New FS_SceneryCfg_Handler
        cfg.Load(cfgFile)
        SetPrivate(installer, "myPackagesPath", packages)
        SetPrivate(installer, "myFsxFound", True)
        SetPrivate(installer, "myFsxSceneryCfg", cfg)
        SetPrivate(installer, "myFsxExePath", fsx)
        ' GetField looks fields up by exact, case-sensitive name, so these two names keep their
        ' upper-case M as declared.
        SetPrivate(installer, "MyFsxData", Path.Combine(root, "Flight Simulator X Files"))
        SetPrivate(installer, "MyEspData", Path.Combine(root, "ESP Files"))
        SetPrivate(installer, "myNL2000Directory", install)
        CallPrivate(installer, "readNL2000Packages")
    End Sub

    ''' <summary>
    ''' Listed reads the package folder again and rebuilds the panel rows, then keys each row by its
    ''' package's name. ToDictionary throws on two rows with the same name, so a package listed
    ''' twice fails the test.
    ''' </summary>
    Private Function Listed() As Dictionary(Of String, PELVETIX_Installer_package_control)
        CallPrivate(installer, "readNL2000Packages")
        CallPrivate(installer, "showNL2000Packages")
        Return installer.Panel_packages.Controls.Cast(Of PELVETIX_Installer_package_control).ToDictionary(Function(c) c.Package.Name)
    End Function

    <Fact>
    Public Sub InstallPlacesTheFilesKeepsACopyAndRegistersTheArea()
        ' A.nl2 is made in root, outside the packages folder. The test expects a copy under
        ' packages with the same file name, the plain folders under install\DestDir, and the @fs
        ' files under the simulator folder.
        CallPrivate(installer, "installPackage", MakePackage(source, Path.Combine(root, "A.nl2"), "Base A", ""))

        Assert.True(File.Exists(Path.Combine(install, "Base A", "sub", "a.txt")))
        Assert.Equal("fs file", File.ReadAllText(Path.Combine(fsx, "Scenery", "x.bgl")))
        Assert.True(File.Exists(Path.Combine(packages, "A.nl2")))
        Dim cfg As String = File.ReadAllText(cfgFile)
        ' The CFG held only [General], so addArea writes this area as Area.001 with Layer=1.
        ' Title, Local and Active must be adjacent lines, in the order addArea writes them.
        Assert.Contains("Title=Base A" & vbCrLf & "Local=" & install & "\Base A" & vbCrLf & "Active=TRUE", cfg)
    End Sub

    <Fact>
    Public Sub ListShowsEveryKeptPackageWhateverTheCaseOfItsExtension()
        CallPrivate(installer, "installPackage", MakePackage(source, Path.Combine(root, "A.nl2"), "Base A", ""))
        ' B.NL2 has an upper-case extension and names Base A as prerequired, so both packages must
        ' be listed whatever the extension's case.
        CallPrivate(installer, "installPackage", MakePackage(source, Path.Combine(root, "B.NL2"), "Extra B", "Base A"))

        Dim rows As Dictionary(Of String, PELVETIX_Installer_package_control) = Listed()
        Assert.Equal({"Base A", "Extra B"}, rows.Keys.OrderBy(Function(k) k))
        Assert.True(rows("Extra B").CheckBox1.Checked)
    End Sub

    <Fact>
    Public Sub TheFsXCheckboxSwitchesTheAreaAndTheKeptCopy()
        CallPrivate(installer, "installPackage", MakePackage(source, Path.Combine(root, "A.nl2"), "Base A", ""))

        ' Unchecking the row is expected to write Active=FALSE to the CFG at once. Calling Listed
        ' again rebuilds the rows, which shows the state is read back and not just kept in the old
        ' control.
        Listed()("Base A").CheckBox1.Checked = False

        Assert.Contains("Title=Base A" & vbCrLf & "Local=" & install & "\Base A" & vbCrLf & "Active=FALSE", File.ReadAllText(cfgFile))
        Assert.False(Listed()("Base A").CheckBox1.Checked)
    End Sub

    <Fact>
    Public Sub UninstallRemovesTheFilesTheCopyAndTheArea()
        CallPrivate(installer, "installPackage", MakePackage(source, Path.Combine(root, "A.nl2"), "Base A", ""))

        ' The package passed in is the one read for the listed row, so the removal starts from
        ' what the installer found in the packages folder.
        CallPrivate(installer, "Uninstallrequest", Listed()("Base A").Package)

        Assert.False(File.Exists(Path.Combine(install, "Base A", "sub", "a.txt")))
        Assert.False(File.Exists(Path.Combine(fsx, "Scenery", "x.bgl")))
        ' An empty list means the kept copy under packages was removed as well, since Listed reads
        ' that folder afresh.
        Assert.Empty(Listed())
        ' deleteArea drops the whole section, so not even the Title line may remain.
        Assert.DoesNotContain("Base A", File.ReadAllText(cfgFile))
    End Sub

    <Fact>
    Public Sub TheProgressStripesScaleOverTheRangeAndEmptyAtItsMinimum()
        ' The bar is used on its own. From Minimum 50 to Maximum 150, Value 150 must make the red
        ' stripe prb1's width less 2, and Value 50 must make it 0.
        Dim progress As New PELVETIX_Progressbar
        progress.Minimum = 50
        progress.Maximum = 150
        progress.Value = 150
        Assert.Equal(progress.VE_progressbar1.prb1.Width - 2, progress.VE_progressbar1.lblRed.Width)
        progress.Value = 50
        Assert.Equal(0, progress.VE_progressbar1.lblRed.Width)
    End Sub

    <Fact>
    Public Sub StartTakesESPWhenFSXHasAnEmptyAppPathAndNoUserKey()
        ' Each simulator gets a data folder under root with its own .CFG and a Scenery.CFG holding
        ' only [General]. ApplicationData and CommonApplicationData are pointed at root below, so
        ' these folders are the ones found.
        For Each simulator As String In {"FSX", "ESP"}
            Directory.CreateDirectory(Path.Combine(root, "Microsoft", simulator))
            File.WriteAllText(Path.Combine(root, "Microsoft", simulator, simulator.ToLower & ".CFG"), "")
            File.WriteAllText(Path.Combine(root, "Microsoft", simulator, "Scenery.CFG"), "[General]")
        Next
        ' tests/run.sh gives Mono a registry of its own, with no current-user keys.
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Microsoft Games\Flight Simulator\10.0").SetValue("AppPath", "")
        ' The first simulator's AppPath is the empty string and the second's is a plain name.
        ' findFsPath is expected to treat the empty path as not found and take the second value as
        ' it stands.
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Microsoft ESP\1.0").SetValue("AppPath", "ESP folder")
        SetPrivate(installer, "ApplicationData", root)
        SetPrivate(installer, "CommonApplicationData", root)

        CallPrivate(installer, "findFsPath")

        ' IsNullOrEmpty accepts both Nothing and "", so the test does not fix which of the two
        ' findFsPath leaves.
        Assert.True(String.IsNullOrEmpty(GetPrivate(installer, "myFsxExePath")))
        Assert.Equal("ESP folder", GetPrivate(installer, "myEspExePath"))
    End Sub

    <Fact>
    Public Sub TheCopyrightNoticeIsThereInEnglishDutchAndFun()
        ' Each check compares only the start of the text that getEulaText returns for that file
        ' name.
        Assert.StartsWith("DORMELIN scenery packages - copyright notice", installer.getEulaText("eula_en.txt"))
        Assert.StartsWith("DORMELIN scenery pakketten", installer.getEulaText("eula_nl.txt"))
        Assert.StartsWith("DORMELIN scenery packages - the fun notice", installer.getEulaText("fun_eula.txt"))
    End Sub

    <Fact>
    Public Sub WizardOffersNextOnlyForAFolderWithPackages()
        ' At first the folder holds only a readme, so choosing it must leave the select button
        ' disabled.
        Dim folder As String = Path.Combine(root, "downloads")
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "readme.txt"), "no package here")
        ' The panel is shown on a form of its own, as the wizard shows it on the installer.
        Dim host As New System.Windows.Forms.Form
        host.Controls.Add(installer.Panel_package_directory)
        host.Show()
        installer.Panel_package_directory.Visible = True

        installer.TextBox_package_directory.Text = folder
        Assert.False(installer.Button_select_package_directory.Enabled)

        MakePackage(source, Path.Combine(folder, "A.NL2"), "Base A", "")
        ' The text is cleared and then set again because assigning the same value raises no
        ' TextChanged, so the folder would not be checked again after the package was added.
        installer.TextBox_package_directory.Text = ""
        installer.TextBox_package_directory.Text = folder
        Assert.True(installer.Button_select_package_directory.Enabled)
        host.Close()
    End Sub
End Class
