' Shows the bugs of the current software in a grid and keeps it in step with tblBug. DoGetBugs
' rebuilds the rows from the table, and DoAddBug and DoUpdateBug reload the grid and then reselect
' the affected BugID. DoEditBug opens the details dialog modally in edit mode, and DoDeleteBug
' removes the bug from both the table and the grid. While this window is active the main form
' shows its bugs toolbar, and closing the window clears g_frmBUG.
Imports System.Data.OleDb

''' <summary>
''' Bug list of the current software (g_lngCurrentSoftware). Every grid column is named after the
''' tblBug field it shows; column 0 holds the hidden BugID.
''' </summary>
Public Class frmBUG

    Private Sub frmBUG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetupNicePanel(NicePanel1)
        SetGridLayout(vsfGrid)
        SetColumnWidth(Me, vsfGrid)

        DoGetBugs()
    End Sub

    Private Sub frmBUG_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' The bugs toolbar is visible only while this window is the active one; Deactivate hides
        ' it again.
        g_frmMain.DotNetBarManager1.Bars("ToolBar_Bugs").Visible = True
    End Sub

    Private Sub frmBUG_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        g_frmMain.DotNetBarManager1.Bars("ToolBar_Bugs").Visible = False
    End Sub

    Private Sub frmBUG_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Clearing the global stops it from referring to a closed form.
        g_frmBUG = Nothing
    End Sub

    ''' <summary>
    ''' Reloads every bug of the current software, in BugID order, below the header row.
    ''' </summary>
    Private Sub DoGetBugs()
        Dim cmdTemp As OleDbCommand
        Dim rdrTemp As OleDbDataReader
        Dim row As Integer, i As Integer

        cmdTemp = New OleDbCommand("SELECT * FROM tblBug WHERE SoftwareID=? ORDER BY BugID", cnSOA)
        cmdTemp.Parameters.Add("@SoftwareID", OleDbType.Integer).Value = g_lngCurrentSoftware
        rdrTemp = cmdTemp.ExecuteReader()

        With vsfGrid
            ' Keeps only the header row, so an empty result leaves a grid with no bugs.
            .Rows.Count = 1
            Do While rdrTemp.Read()
                .Rows.Add()
                row = .Rows.Count - 1
                For i = 0 To .Cols.Count - 1
                    ' Each column is read by its name, so a column without a matching tblBug field
                    ' makes the reader throw.
                    .Item(row, i) = rdrTemp(.Cols(i).Name)
                Next
            Loop
        End With

        rdrTemp.Close()
        cmdTemp = Nothing
        rdrTemp = Nothing
    End Sub

    Private Sub DoSelectBug(ByVal lngBugID As Long)
        Dim row As Integer

        ' The search starts at row 1, so the header is never matched; if the BugID is not found,
        ' no row above 0 comes back and the selection stays as it was.
        row = vsfGrid.FindRow(CStr(lngBugID), 1, vsfGrid.Cols("BugID").Index, False, True, False)
        If row > 0 Then vsfGrid.Select(row, 0)
    End Sub

    Public Sub DoAddBug(ByVal lngBugID As Long)
        DoGetBugs()
        DoSelectBug(lngBugID)
    End Sub

    Public Sub DoUpdateBug(ByVal lngBugID As Long)
        DoGetBugs()
        DoSelectBug(lngBugID)
    End Sub

    Public Sub DoEditBug(ByVal lngBugID As Long)
        g_frmBUGDetails = New frmBUGDetails
        g_frmBUGDetails.Text = "Edit Bug"
        ' The flag and the ID are set, and DoGetBug loads the bug, before ShowDialog, so the
        ' dialog opens already filled in edit mode.
        g_blnAddMode = False
        g_frmBUGDetails.mlngBugID = lngBugID
        g_frmBUGDetails.DoGetBug(lngBugID)
        g_frmBUGDetails.ShowDialog()
    End Sub

    Public Sub DoDeleteBug()
        Dim cmdDelete As OleDbCommand
        Dim row As Integer
        Dim intYesNo As Integer

        row = vsfGrid.RowSel
        ' Row 0 is the header, so there is no selected bug.
        If row <= 0 Then Exit Sub

        intYesNo = MessageBox.Show("Are you sure to delete selected bug?", "Software and Order Administration", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If intYesNo = MsgBoxResult.No Then Exit Sub

        cmdDelete = New OleDbCommand("DELETE FROM tblBug WHERE BugID=?", cnSOA)
        cmdDelete.Parameters.Add("@BugID", OleDbType.Integer).Value = vsfGrid.Item(row, vsfGrid.Cols("BugID").Index)
        cmdDelete.ExecuteNonQuery()
        cmdDelete = Nothing

        ' Only the deleted row is removed; the other rows keep their order without a reload.
        vsfGrid.Rows.Remove(row)
    End Sub

    Private Sub vsfGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsfGrid.DoubleClick
        Dim row As Integer

        row = vsfGrid.MouseRow
        ' MouseRow is 0 on the header and -1 outside any row.
        If row < 1 Then Exit Sub

        DoEditBug(vsfGrid.Item(row, vsfGrid.Cols("BugID").Index))
    End Sub

End Class
