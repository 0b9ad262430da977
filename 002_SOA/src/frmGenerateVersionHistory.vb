' Shows the version history of the software whose ID is in g_lngCurrentSoftware, as plain text or
' as HTML, and lets the user save it to a file. On load, and each time chkHtml or chkFixedBug
' changes, the whole history is rebuilt. The rebuild calls GenerateTextVersionHistory or
' GenerateHtmlVersionHistory, and each of these queries tblVersion and tblBug again through cnSOA.
' Save writes whatever txtVersionHistory holds at that moment, including any edits typed into the
' box, and then closes the form. Closing clears the shared frmGenerateVersionHistory_Main
' reference.
Partial Class frmGenerateVersionHistory

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 窗体 Load 时事件触发函数
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmGenerateVersionHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call SetupNicePanel(NicePanel1)

        ' Load always fills the box with the text layout and does not look at chkHtml.
        txtVersionHistory.Text = GenerateTextVersionHistory()
    End Sub


    ''' <summary>
    ''' Switching the fixed-bug listing on or off regenerates the history in the current format from
    ''' the database, so any manual edits in the box are lost.
    ''' </summary>
    Private Sub chkFixedBug_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFixedBug.CheckedChanged
        If chkHtml.Checked = True Then
            txtVersionHistory.Text = GenerateHtmlVersionHistory()
        Else
            txtVersionHistory.Text = GenerateTextVersionHistory()
        End If
    End Sub


    Private Sub frmGenerateVersionHistory_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Clears the shared reference so it no longer points to this form after it has closed.
        frmGenerateVersionHistory_Main = Nothing
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the current contents of the text box, not a fresh rebuild, to a file the user picks,
    ''' and then closes the form.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strOutputFileDoc As String
        With SaveFileDialog1
            .Title = "Save Version History File"
            ' The filter follows the current format, so the suggested extension matches the
            ' content shown.
            If Me.chkHtml.Checked = False Then
                .Filter = "Text File(*.txt)|*.txt"
            Else
                .Filter = "HTML File(*.html)|*.html"
            End If

            .ShowDialog()

            strOutputFileDoc = .FileName
        End With
        ' An empty file name means no file was chosen, so nothing is written and the form stays
        ' open.
        If strOutputFileDoc = "" Then
            Exit Sub
        End If

        Dim fs As System.IO.FileStream
        Dim sw As System.IO.StreamWriter
        ' FileMode.Create replaces any existing file of that name with an empty one.
        fs = New System.IO.FileStream(strOutputFileDoc, IO.FileMode.Create, IO.FileAccess.Write)
        ' Encoding.Unicode writes UTF-16 text, with its byte order mark at the start of the file.
        sw = New System.IO.StreamWriter(fs, System.Text.Encoding.Unicode)

        With sw
            .BaseStream.Seek(0, System.IO.SeekOrigin.End)
            .Write(txtVersionHistory.Text)
            .Flush()
            ' Closing the writer also closes its underlying stream fs.
            .Close()
        End With
        fs.Close()
        sw = Nothing
        fs = Nothing

        ' The form closes only after the file has been written.
        Me.Close()
    End Sub

    Private Sub chkHtml_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHtml.CheckedChanged
        If chkHtml.Checked = True Then
            txtVersionHistory.Text = GenerateHtmlVersionHistory()
        Else
            txtVersionHistory.Text = GenerateTextVersionHistory()
        End If
    End Sub

    ''' <summary>
    ''' Builds the plain-text history: a title line, then one block per version row with four line
    ''' breaks before it. Each block gives the version and release date, a blank line, and the
    ''' description. When chkFixedBug is checked, the block also lists the bugs fixed in that
    ''' version.
    ''' </summary>
    Private Function GenerateTextVersionHistory() As String
        Dim lngVersionIndex As Long
        Dim lngBugIndex As Long

        Dim datrVersion, datrBug As System.Data.OleDb.OleDbDataAdapter
        Dim drowVersion, drowBug As DataRow
        Dim dtsVersionHistory As DataSet

        Dim intVersionCount As Long
        Dim intBugCount As Long

        Dim strOutput As String = "Version History of " & Software_GetSoftwareNameByID(g_lngCurrentSoftware)
        Dim isNeedBugList As Boolean

        ' 生成 DatSet
        dtsVersionHistory = New DataSet
        dtsVersionHistory.Tables.Add("tblVersion")
        ' Versions are sorted by the Version column in descending order, so with versions 2 and 1
        ' the block for 2 comes first. Bugs are read in BugExistVersion order, which sets their
        ' order within each version's list.
        datrVersion = New OleDb.OleDbDataAdapter("SELECT * FROM tblVersion WHERE SoftwareID=" & g_lngCurrentSoftware & " ORDER BY Version DESC", cnSOA)
        datrVersion.Fill(dtsVersionHistory, "tblVersion")
        dtsVersionHistory.Tables.Add("tblBug")
        datrBug = New OleDb.OleDbDataAdapter("SELECT * FROM tblBug WHERE SoftwareID=" & g_lngCurrentSoftware & " ORDER BY BugExistVersion", cnSOA)
        datrBug.Fill(dtsVersionHistory, "tblBug")

        intVersionCount = dtsVersionHistory.Tables("tblVersion").Rows.Count
        intBugCount = dtsVersionHistory.Tables("tblBug").Rows.Count

        ' Every bug row is scanned for every version row, so 3 versions and 10 bugs make 30
        ' comparisons.
        For lngVersionIndex = 0 To (intVersionCount - 1)
            strOutput = strOutput & vbCrLf & vbCrLf & vbCrLf & vbCrLf
            drowVersion = dtsVersionHistory.Tables("tblVersion").Rows(lngVersionIndex)

            strOutput = strOutput & "Version:" & drowVersion.Item("Version") & "    Release Date:" & drowVersion.Item("VersionReleaseDate")
            strOutput = strOutput & vbCrLf & vbCrLf
            strOutput = strOutput & "Version Description:" & drowVersion.Item("VersionDescription")

            If Me.chkFixedBug.Checked = True Then
                ' The flag is reset for each version, so the "Fixed Bugs:" header appears once,
                ' and only for versions with at least one matching bug.
                isNeedBugList = False
                For lngBugIndex = 0 To (intBugCount - 1)
                    drowBug = dtsVersionHistory.Tables("tblBug").Rows(lngBugIndex)

                    ' A bug is listed under a version only when its BugFixedVersion equals that
                    ' version's Version value, so bugs with no matching version row, or with no
                    ' fixed version (Null), never appear in the output.
                    If drowBug.Item("BugFixedVersion").Equals(drowVersion.Item("Version")) Then
                        If isNeedBugList = False Then
                            strOutput = strOutput & vbCrLf & vbCrLf
                            strOutput = strOutput & "Fixed Bugs:"
                            isNeedBugList = True
                        End If

                        strOutput = strOutput & vbCrLf & vbCrLf
                        strOutput = strOutput & "--- Bug ---"
                        ' The description follows the marker directly on the same line, with no
                        ' space or break between them.
                        strOutput = strOutput & drowBug.Item("BugDescription")
                    End If
                Next
            End If
        Next
        ' Two trailing line breaks end the output, even when there are no version rows and only
        ' the title is present.
        strOutput = strOutput & vbCrLf & vbCrLf

        '销毁 DataSet
        datrBug = Nothing
        datrVersion = Nothing
        dtsVersionHistory = Nothing

        Return strOutput
    End Function

    ''' <summary>
    ''' Builds the same history as an HTML page. The software name, each version, each description
    ''' and each bug description are passed through HtmlEncode, and each version block is wrapped in
    ''' its own paragraph.
    ''' </summary>
    Private Function GenerateHtmlVersionHistory() As String
        Dim lngVersionIndex As Long
        Dim lngBugIndex As Long

        Dim datrVersion, datrBug As System.Data.OleDb.OleDbDataAdapter
        Dim drowVersion, drowBug As DataRow
        Dim dtsVersionHistory As DataSet

        Dim intVersionCount As Long
        Dim intBugCount As Long

        Dim strSoftwareName As String = Software_GetSoftwareNameByID(g_lngCurrentSoftware)
        Dim strOutputGeneral As String
        Dim isNeedBugList As Boolean

        ' 开头部分
        strOutputGeneral = strOutputGeneral & "<html>" & vbCrLf
        strOutputGeneral = strOutputGeneral & "<head>" & vbCrLf
        ' Encoding the name keeps characters such as & or < from being read as markup; for
        ' example, "A&B" becomes "A&amp;B".
        strOutputGeneral = strOutputGeneral & "<title>Version History of " & Net.WebUtility.HtmlEncode(strSoftwareName) & "</title>" & vbCrLf
        strOutputGeneral = strOutputGeneral & "</head>" & vbCrLf
        strOutputGeneral = strOutputGeneral & "<body>" & vbCrLf
        strOutputGeneral = strOutputGeneral & "<center><b>Version History of " & Net.WebUtility.HtmlEncode(strSoftwareName) & "</b></center>" & vbCrLf
        strOutputGeneral = strOutputGeneral & "<hr>" & vbCrLf

        ' 生成 DatSet
        dtsVersionHistory = New DataSet
        dtsVersionHistory.Tables.Add("tblVersion")
        datrVersion = New OleDb.OleDbDataAdapter("SELECT * FROM tblVersion WHERE SoftwareID=" & g_lngCurrentSoftware & " ORDER BY Version DESC", cnSOA)
        datrVersion.Fill(dtsVersionHistory, "tblVersion")
        dtsVersionHistory.Tables.Add("tblBug")
        datrBug = New OleDb.OleDbDataAdapter("SELECT * FROM tblBug WHERE SoftwareID=" & g_lngCurrentSoftware & " ORDER BY BugExistVersion", cnSOA)
        datrBug.Fill(dtsVersionHistory, "tblBug")

        intVersionCount = dtsVersionHistory.Tables("tblVersion").Rows.Count
        intBugCount = dtsVersionHistory.Tables("tblBug").Rows.Count

        For lngVersionIndex = 0 To (intVersionCount - 1)
            strOutputGeneral = strOutputGeneral & vbCrLf
            drowVersion = dtsVersionHistory.Tables("tblVersion").Rows(lngVersionIndex)

            strOutputGeneral = strOutputGeneral & "<p>" & vbCrLf

            ' The version is encoded, but the release date is appended as it comes from the row.
            strOutputGeneral = strOutputGeneral & "<b>Version:" & Net.WebUtility.HtmlEncode(drowVersion.Item("Version").ToString()) & "    Release Date:" & drowVersion.Item("VersionReleaseDate") & "</b><br><br>" & vbCrLf & vbCrLf
            strOutputGeneral = strOutputGeneral & "Version Description:<br>" & vbCrLf
            strOutputGeneral = strOutputGeneral & Net.WebUtility.HtmlEncode(drowVersion.Item("VersionDescription").ToString()) & "<br><br>" & vbCrLf

            If Me.chkFixedBug.Checked = True Then
                isNeedBugList = False
                For lngBugIndex = 0 To (intBugCount - 1)
                    drowBug = dtsVersionHistory.Tables("tblBug").Rows(lngBugIndex)

                    ' Bugs are matched on BugFixedVersion with the same rule as the text layout.
                    ' Object.Equals compares the boxed values, so both columns must come back with
                    ' the same type for a match.
                    If drowBug.Item("BugFixedVersion").Equals(drowVersion.Item("Version")) Then
                        If isNeedBugList = False Then
                            strOutputGeneral = strOutputGeneral & vbCrLf
                            strOutputGeneral = strOutputGeneral & "Fixed Bugs:<br><br>" & vbCrLf
                            isNeedBugList = True
                        End If

                        strOutputGeneral = strOutputGeneral & vbCrLf
                        strOutputGeneral = strOutputGeneral & "--- Bug ---<br>" & vbCrLf
                        strOutputGeneral = strOutputGeneral & Net.WebUtility.HtmlEncode(drowBug.Item("BugDescription").ToString()) & "<br><br>" & vbCrLf
                    End If
                Next
            End If

            ' The paragraph is closed even when no bug list was added, so the markup stays
            ' balanced for each version.
            strOutputGeneral = strOutputGeneral & "</p>" & vbCrLf
        Next

        ' 结尾
        strOutputGeneral = strOutputGeneral & vbCrLf
        ' The closing tags are written even when there are no version rows, so an empty history is
        ' still a complete page.
        strOutputGeneral = strOutputGeneral & "</body>" & vbCrLf
        strOutputGeneral = strOutputGeneral & "</html>" & vbCrLf

        '销毁 DataSet
        datrVersion = Nothing
        datrBug = Nothing
        dtsVersionHistory = Nothing

        Return strOutputGeneral
    End Function

End Class
