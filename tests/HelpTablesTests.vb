Imports ZaldeTo

' Tables (picture window), Databases (database program paths) and Help (About, Update, password
' prompt), driven through the main window's own menu handlers. Help > Register ends the process,
' so no test calls it.
Public Class HelpTablesTests

    Private Shared ReadOnly Property Picture As ShowPicture1
        Get
            Return ZaldeTo.My.MyProject.Forms.ShowPicture1
        End Get
    End Property

    ' The picture file in the program's folder, named independently of the handlers.
    Private Shared Function DiagramFile(name As String) As String
        Return Path.Combine(AppPath, "diagrams", name & ".jpg")
    End Function

    ' The main window saves its settings when it closes (MDIForm1_FormClosing); run that save
    ' without closing the window the other tests share.
    Private Shared Sub SaveSettingsAsOnClose()
        GetType(MDIForm1).GetMethod("MDIForm1_FormClosing", System.Reflection.BindingFlags.Instance Or
            System.Reflection.BindingFlags.NonPublic).Invoke(MainWindow,
            New Object() {MainWindow, New FormClosingEventArgs(CloseReason.UserClosing, False)})
    End Sub

    <Fact>
    Public Sub TablesRoundnessShowsThePictureFileInThePictureWindow()
        MainWindow.RoundnessToolStripMenuItem.PerformClick()
        Assert.True(Picture.Visible)
        Dim shown As Bitmap = CType(Picture.PictureBox1.Image, Bitmap)
        Using expected As New Bitmap(DiagramFile("Roundness"))
            Assert.Equal(expected.Size, shown.Size)
            Assert.Equal(expected.GetPixel(200, 150).ToArgb(), shown.GetPixel(200, 150).ToArgb())
        End Using
        Assert.Equal(DiagramFile("Roundness"), GraphicsFile1)
    End Sub

    ' Every leaf item of the Tables menu (28 tables and the six that had no handler) opens its own
    ' picture, and each picture is shipped beside the program.
    <Fact>
    Public Sub EveryTablesItemShowsItsOwnShippedPicture()
        Dim files As New List(Of String)
        Dim pending As New Stack(Of ToolStripMenuItem)
        pending.Push(MainWindow.mnuTables)
        While pending.Count > 0
            For Each child In pending.Pop().DropDownItems.OfType(Of ToolStripMenuItem)()
                If child.HasDropDownItems Then pending.Push(child) : Continue For
                GraphicsFile1 = ""
                Picture.PictureBox1.Image = Nothing
                child.PerformClick()
                Assert.True(File.Exists(GraphicsFile1), child.Text & ": " & GraphicsFile1)
                Assert.NotNull(Picture.PictureBox1.Image)
                files.Add(Path.GetFileName(GraphicsFile1))
            Next
        End While
        Assert.Equal(34, files.Count)
        Assert.Equal(34, files.Distinct().Count())
        Assert.Contains("MohsHardness.jpg", files)
        Assert.Contains("RockClassGSL.jpg", files)
    End Sub

    <Fact>
    Public Sub DatabaseOptionsChangesAPathThatTheMainWindowSaves()
        Dim main As MDIForm1 = MainWindow ' its Load reads the saved paths
        Dim before As String = dbasePathxrd
        Try
            main.DatabaseOptionsToolStripMenuItem.PerformClick()
            Dim dlg As dbases = ZaldeTo.My.MyProject.Forms.dbases
            Assert.Equal(dbasePathxrd, dlg.TextBox6.Text)
            dlg.TextBox6.Text = "/opt/geolbases/xrddb"
            dlg.OK_Button.PerformClick()
            Assert.Equal("/opt/geolbases/xrddb", dbasePathxrd)
            SaveSettingsAsOnClose()
            Assert.Equal("/opt/geolbases/xrddb", GetSetting("ZaldeTodotNet", "Paths", "XRD", ""))
        Finally
            dbasePathxrd = before
            SaveSetting("ZaldeTodotNet", "Paths", "XRD", before)
        End Try
    End Sub

    ' A database program that cannot be started opens Database Options so that its path can be set.
    <Fact>
    Public Sub ADatabaseProgramThatIsMissingOpensDatabaseOptions()
        Dim main As MDIForm1 = MainWindow ' its Load reads the saved paths
        Dim before As String = dbasePathrfmin
        Try
            dbasePathrfmin = Path.Combine(Path.GetTempPath(), "no-such-dir", "rfmin32.exe")
            main.MineralsRockFormingToolStripMenuItem.PerformClick()
            Dim dlg As dbases = ZaldeTo.My.MyProject.Forms.dbases
            Assert.True(dlg.Visible)
            Assert.Equal(UCase(Path.Combine(Path.GetTempPath(), "no-such-dir", "rfmin32.exe")), dlg.TextBox5.Text)
            dlg.Cancel_Button.PerformClick()
        Finally
            dbasePathrfmin = before
        End Try
    End Sub

    <Fact>
    Public Sub HelpAboutShowsTheProgramVersion()
        MainWindow.AboutToolStripMenuItem.PerformClick()
        Dim about As AboutBox1 = ZaldeTo.My.MyProject.Forms.AboutBox1
        Assert.True(about.Visible)
        Assert.Equal("Version " & GetType(MDIForm1).Assembly.GetName().Version.ToString(), about.LabelVersion.Text)
        about.OK_Button.PerformClick()
    End Sub

    <Fact>
    Public Sub HelpUpdateShowsTheVersionAndTheHomePage()
        MainWindow.ToolStripMenuItem16.PerformClick()
        Dim update As Webconn = ZaldeTo.My.MyProject.Forms.Webconn
        Assert.True(update.Visible)
        Assert.EndsWith("version " & GetType(MDIForm1).Assembly.GetName().Version.ToString(), update.Label1.Text)
        Assert.StartsWith("https://", update.LinkLabel1.Text)
        update.Cancel_Button.PerformClick()
    End Sub

    ' Help > Deactivate opens Deactivate1 only when the password prompt was not cancelled.
    <Fact>
    Public Sub PasswordPromptCancelStopsDeactivateAndOkLetsItGoOn()
        Dim prompt As PassW1 = ZaldeTo.My.MyProject.Forms.PassW1
        prompt.Show()
        prompt.Cancel_Button.PerformClick()
        Assert.Equal(-1, Cancel1)
        prompt = ZaldeTo.My.MyProject.Forms.PassW1
        prompt.Show()
        prompt.OK_Button.PerformClick()
        Assert.Equal(0, Cancel1)
    End Sub
End Class
