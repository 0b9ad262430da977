''' <summary>
''' Version > Generate Version History over a database made from SOA.sql with one product, two
''' versions and three bugs (one fixed in each version, one not fixed, with no fixed version).
''' </summary>
<Collection("SOA program")>
Public Class VersionHistoryTests

    ''' <summary>
    ''' The three bugs all exist in 1.0 or 1.1, so the expected output is decided by BugFixedVersion
    ''' alone: two bugs carry a fixed version and are listed, and the one with NULL is listed
    ''' nowhere.
    ''' </summary>
    <Fact>
    Public Sub TextHistoryListsEachVersionWithItsFixedBugs()
        Dim text As String = SaveHistory(False, True)

        ' "Crash on save" exists in 1.0 but was fixed in 1.1, so it must follow the 1.1 heading
        ' and come before 1.0; the second "Fixed Bugs:" only matches after "Version:1.0", since
        ' AssertInOrder searches past each earlier match.
        AssertInOrder(text, "Version History of Order Desk", "Version:1.1", "Faster printing", "Fixed Bugs:",
                      "--- Bug ---Crash on save", "Version:1.0", "First release", "Fixed Bugs:", "--- Bug ---Typo in menu")
        Assert.DoesNotContain("Slow start", text)
    End Sub

    <Fact>
    Public Sub HtmlHistoryListsEachVersionWithItsFixedBugs()
        Dim html As String = SaveHistory(True, True)

        ' Each "</p>" must come after that version's last bug and before the next "<b>Version:",
        ' so every version's block is checked to close before the next opens.
        AssertInOrder(html, "<title>Version History of Order Desk</title>", "<b>Version:1.1", "Faster printing<br><br>",
                      "Fixed Bugs:<br><br>", "Crash on save<br><br>", "</p>", "<b>Version:1.0", "First release<br><br>",
                      "Fixed Bugs:<br><br>", "Typo in menu<br><br>", "</p>", "</html>")
        Assert.DoesNotContain("Slow start", html)
    End Sub

    <Fact>
    Public Sub HistoryWithoutFixedBugsListsOnlyTheVersions()
        ' The same database setup is saved twice, once per format, with the fixed-bugs box cleared
        ' both times.
        Dim text As String = SaveHistory(False, False)
        Dim html As String = SaveHistory(True, False)

        AssertInOrder(text, "Version:1.1", "Faster printing", "Version:1.0", "First release")
        AssertInOrder(html, "<b>Version:1.1", "Faster printing", "<b>Version:1.0", "First release", "</html>")
        For Each output As String In {text, html}
            ' With the box cleared, neither the heading nor a fixed bug's text may appear, even
            ' though the versions themselves are listed.
            Assert.DoesNotContain("Fixed Bugs:", output)
            Assert.DoesNotContain("Crash on save", output)
        Next
    End Sub

#Region " Helpers "

    ' Opens the form as Version > Generate Version History does, sets the two boxes, presses OK,
    ' answers the file dialog with a file name and returns what the form wrote there.
    Private Function SaveHistory(ByVal html As Boolean, ByVal fixedBugs As Boolean) As String
        ' A fresh GUID name per call keeps repeated or parallel calls from reading each other's
        ' files; the extension follows the chosen format.
        Dim outputFile As String = Path.Combine(Path.GetTempPath(), "SOA.History." & Guid.NewGuid().ToString("N") & If(html, ".html", ".txt"))
        ' Each call builds a new database, which RunProgram deletes in its cleanup, so no test
        ' sees another's rows.
        CreateDatabase()
        Execute("INSERT INTO tblSoftware (SoftwareName) VALUES ('Order Desk')")
        Execute("INSERT INTO tblVersion (SoftwareID,Version,VersionReleaseDate,VersionDescription) VALUES " &
                "(1,'1.0','2024-01-15 00:00:00','First release'),(1,'1.1','2024-03-20 00:00:00','Faster printing')")
        ' The versions and bugs name SoftwareID 1, the product RunProgram selects, so the software
        ' row inserted just above is assumed to receive ID 1 in the fresh table.
        Execute("INSERT INTO tblBug (SoftwareID,BugExistVersion,BugPriority,BugImportance,BugFixedVersion,BugReporter,BugDescription) VALUES " &
                "(1,'1.0',3,3,'1.1','Ann','Crash on save'),(1,'1.0',2,2,'1.0','Bob','Typo in menu'),(1,'1.1',1,1,NULL,'Cy','Slow start')")

        RunProgram(Sub()
                       frmGenerateVersionHistory_Main = New frmGenerateVersionHistory
                       Dim form As frmGenerateVersionHistory = frmGenerateVersionHistory_Main
                       ' The timer is armed before ShowDialog, because ShowDialog blocks until the
                       ' form closes and the boxes can only be set from inside its modal loop.
                       WhenShown(Function() form, Sub(f)
                                                      f.chkHtml.Checked = html
                                                      f.chkFixedBug.Checked = fixedBugs
                                                      ' The file dialog keeps the name it is given; its OK ends it.
                                                      f.SaveFileDialog1.FileName = outputFile
                                                      ' The file dialog answerer is started before the
                                                      ' click so that it is already polling when the
                                                      ' dialog appears.
                                                      AnswerFileDialog()
                                                      f.btnSave.PerformClick()
                                                  End Sub)
                       form.ShowDialog()
                   End Sub, "the form did not finish in time")
        ' Returning from ShowDialog only means the form closed; this check fails the test if
        ' nothing was written.
        Assert.True(File.Exists(outputFile), "no history file was written")
        Dim result As String = File.ReadAllText(outputFile)
        File.Delete(outputFile)
        Return result
    End Function

    ' Each part occurs after the one before it.
    Private Sub AssertInOrder(ByVal text As String, ByVal ParamArray parts As String())
        ' position moves past the end of each match, so a repeated part must occur again later:
        ' for parts "ab" and "b" in "ab", "ab" is found at 0, position becomes 2, and "b" is not
        ' found from 2.
        Dim position As Integer = 0
        For Each part As String In parts
            Dim found As Integer = text.IndexOf(part, position, StringComparison.Ordinal)
            Assert.True(found >= 0, "'" & part & "' missing after position " & position & " in:" & vbCrLf & text)
            position = found + part.Length
        Next
    End Sub

    ' Answers the next file dialog with OK.
    Private Sub AnswerFileDialog()
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       ' A file dialog is found by the name of its form type; only
                                       ' the first visible one is answered, and the timer stops
                                       ' there so later dialogs are left alone.
                                       If f.GetType().Name = "DialogForm" AndAlso f.Visible Then
                                           timer.Stop()
                                           f.DialogResult = DialogResult.OK
                                           Exit Sub
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

#End Region

End Class
