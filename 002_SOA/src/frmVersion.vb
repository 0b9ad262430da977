Imports System.Data.OleDb

''' <summary>
''' Version list of the current software (g_lngCurrentSoftware). Every grid column is named after
''' the tblVersion field it shows; column 0 holds the hidden VersionID.
''' </summary>
Public Class frmVersion

    Private Sub frmVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetupNicePanel(NicePanel1)
        SetGridLayout(vsfGrid)
        SetColumnWidth(Me, vsfGrid)

        DoGetVersions()
    End Sub

    Private Sub frmVersion_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' The toolbar shows only while this form is active.
        g_frmMain.DotNetBarManager1.Bars("ToolBar_Versions").Visible = True
    End Sub

    Private Sub frmVersion_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        g_frmMain.DotNetBarManager1.Bars("ToolBar_Versions").Visible = False
    End Sub

    Private Sub frmVersion_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        g_frmVersion = Nothing
    End Sub

    ''' <summary>
    ''' Reloads every version of the current software, ordered by the version text as the bug
    ''' dialog lists them, below the header row.
    ''' </summary>
    Private Sub DoGetVersions()
        Dim cmdTemp As OleDbCommand
        Dim rdrTemp As OleDbDataReader
        Dim row As Integer, i As Integer

        cmdTemp = New OleDbCommand("SELECT * FROM tblVersion WHERE SoftwareID=? ORDER BY Version", cnSOA)
        cmdTemp.Parameters.Add("@SoftwareID", OleDbType.Integer).Value = g_lngCurrentSoftware
        rdrTemp = cmdTemp.ExecuteReader()

        With vsfGrid
            .Rows.Count = 1
            Do While rdrTemp.Read()
                .Rows.Add()
                row = .Rows.Count - 1
                For i = 0 To .Cols.Count - 1
                    .Item(row, i) = rdrTemp(.Cols(i).Name)
                Next
            Loop
        End With

        rdrTemp.Close()
        cmdTemp = Nothing
        rdrTemp = Nothing
    End Sub

    Private Sub DoSelectVersion(ByVal lngVersionID As Long)
        Dim row As Integer

        row = vsfGrid.FindRow(CStr(lngVersionID), 1, vsfGrid.Cols("VersionID").Index, False, True, False)
        If row > 0 Then vsfGrid.Select(row, 0)
    End Sub

    Public Sub DoAddVersion(ByVal lngVersionID As Long)
        DoGetVersions()
        DoSelectVersion(lngVersionID)
    End Sub

    Public Sub DoUpdateVersion(ByVal lngVersionID As Long)
        DoGetVersions()
        DoSelectVersion(lngVersionID)
    End Sub

    ''' <summary>
    ''' Edits the selected version. Nothing happens while only the header row is selected.
    ''' </summary>
    Public Sub DoEditVersion()
        Dim lngVersionID As Long

        If vsfGrid.RowSel <= 0 Then Exit Sub
        lngVersionID = vsfGrid.Item(vsfGrid.RowSel, vsfGrid.Cols("VersionID").Index)

        frmVERDetails = New frmVersionDetails
        frmVERDetails.Text = "Edit Version"
        blnAddMode = False
        frmVERDetails.mlngVersionID = lngVersionID
        frmVERDetails.DoGetVersion(lngVersionID)
        ' Modal, so this call returns only after the editor closes.
        frmVERDetails.ShowDialog()
    End Sub

    Public Sub DoDeleteVersion()
        Dim cmdDelete As OleDbCommand
        Dim row As Integer
        Dim intYesNo As Integer

        row = vsfGrid.RowSel
        ' Row 0 is the header, so there is no selected version.
        If row <= 0 Then Exit Sub

        intYesNo = MessageBox.Show("Are you sure to delete selected version?", "Software and Order Administration", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If intYesNo = MsgBoxResult.No Then Exit Sub

        cmdDelete = New OleDbCommand("DELETE FROM tblVersion WHERE VersionID=?", cnSOA)
        cmdDelete.Parameters.Add("@VersionID", OleDbType.Integer).Value = vsfGrid.Item(row, vsfGrid.Cols("VersionID").Index)
        cmdDelete.ExecuteNonQuery()
        cmdDelete = Nothing

        vsfGrid.Rows.Remove(row)
    End Sub

    Private Sub vsfGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsfGrid.DoubleClick
        ' A double click first moves the selection to the clicked row, which DoEditVersion reads.
        If vsfGrid.MouseRow < 1 Then Exit Sub

        DoEditVersion()
    End Sub

End Class
