''' <summary>
''' The main window's Help commands over a database made from SOA.sql with one product.
''' What Help hands to the desktop is logged by an xdg-open of the tests' own, first on PATH.
''' </summary>
<Collection("SOA program")>
Public Class MenuTests

    <Fact>
    Public Sub HelpHandsTheHelpFileTheSupportMailAndTheWebPagesToTheDesktop()
        ' The folder name includes a new GUID, so runs never share a log.
        Dim bin As String = Path.Combine(Path.GetTempPath(), "SOA.Desktop." & Guid.NewGuid().ToString("N"))
        Dim log As String = Path.Combine(bin, "targets")
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Directory.CreateDirectory(bin)
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & log & """" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(bin, "xdg-open") & """").WaitForExit()
        ' Placed first on PATH, so the program runs this script instead of the system's xdg-open.
        Environment.SetEnvironmentVariable("PATH", bin & ":" & oldPath)
        Try
            RunUi(Sub()
                      For Each item As String In {"mnuHelpContent", "mnuHelpSupport", "mnuHelpWebsite", "mnuHelpPurchase"}
                          ' The line count is taken before each click, and the wait below is for
                          ' it to grow, so each item adds its own line before the next one is
                          ' clicked.
                          Dim count As Integer = If(File.Exists(log), File.ReadAllLines(log).Length, 0)
                          ClickItem(g_frmMain, item)
                          WaitFor(Function() File.Exists(log) AndAlso File.ReadAllLines(log).Length > count)
                      Next
                  End Sub)

            Dim targets As String() = File.ReadAllLines(log)
            ' One line per menu item, four in all.
            Assert.Equal(4, targets.Length)
            Assert.Equal(Path.Combine(Application.StartupPath, "SOA.chm"), targets(0))
            Assert.Matches("^mailto:support@[^?]+\?subject=Support%20for%20SOA%20version%20\d+\.\d+\.\d+$", targets(1))
            Assert.StartsWith("http://", targets(2))
            ' The purchase page is the website address with "/purchase.htm" appended.
            Assert.Equal(targets(2) & "/purchase.htm", targets(3))
        Finally
            ' Restores PATH and removes the folder even when a check fails.
            Environment.SetEnvironmentVariable("PATH", oldPath)
            Directory.Delete(bin, True)
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsNameAndVersion()
        ' Captured by the callback and checked only after RunUi returns, outside the UI thread.
        Dim shown As String = Nothing
        RunUi(Sub()
                  WhenShown(Function() g_frmAbout, Sub(about As frmAbout)
                                                       shown = about.lblName.Text & " | " & about.lblVersion.Text
                                                       about.btnOK.PerformClick()
                                                   End Sub)
                  ClickItem(g_frmMain, "mnuAbout")
              End Sub)
        Assert.Equal("Software and Order Administration | Version 1.0.0.0", shown)
    End Sub

    ' Makes the database with one product and runs body on the program's shown main window.
    Private Sub RunUi(ByVal body As Action)
        CreateDatabase()
        Execute("INSERT INTO tblSoftware (SoftwareName) VALUES ('Order Desk')")
        RunProgram(Sub()
                       ' The main window is shown and its messages pumped so that its menu items
                       ' exist before body clicks them.
                       g_frmMain.Show()
                       Application.DoEvents()
                       body()
                   End Sub)
    End Sub

End Class
