' A dialog that adds or edits one row of tblVersion for the current software. In add mode, OK
' inserts a new row from the text boxes and date picker; otherwise it updates the row whose ID is
' in mlngVersionID, which the caller loads with DoGetVersion. After saving, it tells g_frmVersion
' the ID, clears the shared blnAddMode flag and closes. Closing clears the global frmVERDetails
' reference.
Option Explicit On

Imports System.Data.OleDb

Public Class frmVersionDetails
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The ID of the row being edited. UpdateVersion reads it, and AddVersion overwrites it with
    ''' the new ID. DoGetVersion does not set it, so the caller must set it before edit mode.
    ''' </summary>
    Public mlngVersionID As Long

    Private Sub AddVersion()

        Dim adoVersion As New OleDbDataAdapter("SELECT * FROM tblVersion", cnSOA)
        Dim objVersion As DataRow
        Dim sdsVersion As New DataSet

        'Create Insert Command
        adoVersion.InsertCommand = New OleDbCommand("INSERT INTO tblVersion (SoftwareID,Version,VersionReleaseDate,VersionDescription) " & "VALUES(?,?,?,?)", cnSOA)
        ' OleDb binds "?" placeholders by position, so these Add calls must follow the column
        ' order in the INSERT text; the parameter names are not used for matching.
        adoVersion.InsertCommand.Parameters.Add("@SoftawreID", OleDbType.BigInt, 8, "SoftwareID")
        adoVersion.InsertCommand.Parameters.Add("@Version", OleDbType.VarChar, 25, "Version")
        adoVersion.InsertCommand.Parameters.Add("@VersionReleaseDate", OleDbType.DBDate, 8, "VersionReleaseDate")
        adoVersion.InsertCommand.Parameters.Add("@VersionDescription", OleDbType.VarChar, 10000, "VersionDescription")

        ' Fill loads all existing rows only to give the table its schema, so NewRow has the right
        ' columns.
        adoVersion.Fill(sdsVersion, "tblVersion")

        objVersion = sdsVersion.Tables("tblVersion").NewRow
        objVersion("SoftwareID") = g_lngCurrentSoftware
        objVersion("Version") = Trim(txtVersion.Text)
        objVersion("VersionReleaseDate") = dtpReleaseDate.Value
        objVersion("VersionDescription") = txtVersionDescription.Text

        sdsVersion.Tables("tblVersion").Rows.Add(objVersion)

        'Update table
        adoVersion.Update(sdsVersion, "tblVersion")
        ' Dropping the table lets the next Fill build a fresh table holding only the NewID column
        ' instead of merging into the old schema.
        sdsVersion.Tables.Remove("tblVersion")

        'Get last added version ID 
        adoVersion.SelectCommand.CommandText = "SELECT MAX(VersionID) AS NewID FROM tblVersion"
        adoVersion.Fill(sdsVersion, "tblVersion")
        objVersion = sdsVersion.Tables("tblVersion").Rows(0)
        mlngVersionID = objVersion("NewID")

        ' The version list form gets the new ID so it can show the added row.
        g_frmVersion.DoAddVersion(mlngVersionID)

        'Clean up
        objVersion = Nothing
        adoVersion = Nothing
        sdsVersion = Nothing

    End Sub

    Private Sub UpdateVersion()

        'Instantiate the DataAdapter.
        Dim adoVersion As OleDbDataAdapter = New OleDbDataAdapter
        Dim objVersion As Object
        Dim sdsVersion As DataSet = New DataSet()

        'Create Select and Update Command. 
        adoVersion.SelectCommand = New OleDbCommand("SELECT * FROM tblVersion WHERE VersionID=" & mlngVersionID, cnSOA)

        ' The ID is written into the WHERE text, so only the three SET values are parameters, in
        ' the order of their placeholders.
        adoVersion.UpdateCommand = New OleDbCommand("UPDATE tblVersion SET Version=?,VersionReleaseDate=?,VersionDescription=? WHERE VersionID=" & mlngVersionID, cnSOA)

        adoVersion.UpdateCommand.Parameters.Add("@Version", OleDbType.VarChar, 25, "Version")
        adoVersion.UpdateCommand.Parameters.Add("@VersionReleaseDate", OleDbType.DBDate, 8, "VersionReleaseDate")
        adoVersion.UpdateCommand.Parameters.Add("@VersionDescription", OleDbType.VarChar, 10000, "VersionDescription")

        adoVersion.Fill(sdsVersion, "tblVersion")

        ' Rows(0) raises an exception if no row matches mlngVersionID. Editing its fields marks it
        ' Modified, so Update runs UpdateCommand.
        objVersion = sdsVersion.Tables("tblVersion").Rows(0)
        objVersion("Version") = Trim(txtVersion.Text)
        objVersion("VersionReleaseDate") = dtpReleaseDate.Value
        objVersion("VersionDescription") = txtVersionDescription.Text

        'Update record in table
        adoVersion.Update(sdsVersion, "tblVersion")

        g_frmVersion.DoUpdateVersion(mlngVersionID)

        'Clean up
        adoVersion = Nothing
        sdsVersion = Nothing

    End Sub

    Private Function IsValid() As Boolean

        If Trim(txtVersion.Text) = "" Then
            MessageBox.Show("Version can not be left blank.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtVersion.Focus()
            IsValid = False
            Exit Function
        End If

        IsValid = True

    End Function

    Public Sub DoGetVersion(ByVal lngVersionID As Long)

        Dim cmdCommand As OleDbCommand
        Dim drVersion As OleDbDataReader

        cmdCommand = New OleDbCommand("SELECT * FROM tblVersion WHERE VersionID=" & lngVersionID, cnSOA)
        ' ExecuteReader needs cnSOA to be open already, unlike Fill, which opens a
        ' closed connection itself.
        drVersion = cmdCommand.ExecuteReader
        ' Item reads need a matching row; if Read finds none, the next line throws.
        drVersion.Read()
        txtVersion.Text = drVersion.Item("Version")
        dtpReleaseDate.Value = drVersion.Item("VersionReleaseDate")
        txtVersionDescription.Text = drVersion.Item("VersionDescription")
        drVersion.Close()

        'Clean up
        cmdCommand = Nothing
        drVersion = Nothing

    End Sub

    Private Sub frmVersionDetails_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        SetupNicePanel(NicePanel1)

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click

        If Not IsValid() Then
            Exit Sub
        End If

        ' blnAddMode is shared state set by the opener and decides insert versus update.
        If blnAddMode = True Then
            AddVersion()
        Else
            UpdateVersion()
        End If

        ' Resetting the flag makes the next opening default to edit mode unless the opener sets it
        ' again.
        blnAddMode = False
        Me.Close()

    End Sub

    Private Sub frmVersionDetails_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed
        frmVERDetails = Nothing
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click

        ' Cancel closes without saving and, like OK, resets the add flag.
        blnAddMode = False
        Me.Close()

    End Sub

End Class
