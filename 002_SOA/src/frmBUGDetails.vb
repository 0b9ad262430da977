' Shows, creates or updates one bug record in tblBug for the current software, reading and writing
' through the shared OleDb connection cnSOA. The global g_blnAddMode picks the path. In add mode,
' Load fills the version combo boxes and OK calls Add. Otherwise the caller calls DoGetBug, which
' fills the combos and loads the record, and OK calls Edit. Both save paths ask g_frmBUG to
' refresh its views, and OK and Cancel both reset g_blnAddMode to False. Closing the form clears
' the global g_frmBUGDetails reference.
Imports System.Data.OleDb
Public Class frmBUGDetails
    Inherits System.Windows.Forms.Form


    'Declare the public variables mlngBugID
    Public mlngBugID As Long

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Clears the global reference so it no longer points at a form that has been closed.
    ''' </summary>
    Private Sub frmBUGDetails_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        g_frmBUGDetails = Nothing
    End Sub

    ''' <summary>
    ''' Adds the form's values as a new row in tblBug, reads back the new key and hands it to
    ''' g_frmBUG.
    ''' </summary>
    Private Sub Add()

        '*********************************************************
        'Purpose: save the new software Bug details to the database
        'Inputs: none
        'Returns: none
        '*********************************************************

        Dim dadBug As OleDbDataAdapter
        Dim objNewRow As DataRow
        Dim dtsBug As DataSet

        dadBug = New OleDbDataAdapter("SELECT * FROM tblBug", cnSOA)

        dtsBug = New DataSet

        dadBug.InsertCommand = New OleDbCommand("INSERT INTO tblBug " & _
            "(SoftwareID,BugExistVersion,BugPriority,BugImportance,BugFixedVersion,BugReporter,BugDescription) VALUES(?,?,?,?,?,?,?)", cnSOA)

        ' OleDb binds the ? placeholders by position, not by name, so these seven parameters must
        ' stay in the same order as the column list above. Each parameter takes its value from the
        ' row column named last.
        dadBug.InsertCommand.Parameters.Add("@SoftawreID", OleDbType.BigInt, 8, "SoftwareID")
        dadBug.InsertCommand.Parameters.Add("@BugExistVersion", OleDbType.VarChar, 25, "BugExistVersion")
        dadBug.InsertCommand.Parameters.Add("@BugPriority", OleDbType.TinyInt, 1, "BugPriority")
        dadBug.InsertCommand.Parameters.Add("@BugImportance", OleDbType.TinyInt, 1, "BugImportance")
        dadBug.InsertCommand.Parameters.Add("@BugFixedVersion", OleDbType.VarChar, 25, "BugFixedVersion")
        dadBug.InsertCommand.Parameters.Add("@BugReporter", OleDbType.VarChar, 50, "BugReporter")
        dadBug.InsertCommand.Parameters.Add("@BugDescription", OleDbType.VarChar, 10000, "BugDescription")

        ' This first Fill gives the DataSet a tblBug table with the table's columns, so NewRow has
        ' every field the insert maps from.
        dadBug.Fill(dtsBug, "tblBug")

        objNewRow = dtsBug.Tables("tblBug").NewRow()

        'Enter the data
        objNewRow("SoftwareID") = g_lngCurrentSoftware
        objNewRow("BugExistVersion") = Trim(cmbBugExistVersion.Text)
        objNewRow("BugPriority") = nudBugPriority.Value
        objNewRow("BugImportance") = mudBugImportance.Value
        objNewRow("BugFixedVersion") = Trim(cmbBugFixedVersion.Text)
        objNewRow("BugReporter") = Trim(txtBugReporter.Text)
        objNewRow("BugDescription") = txtBugDescription.Text

        ' Adding the row marks it as Added, which is what makes Update run the InsertCommand for
        ' it.
        dtsBug.Tables("tblBug").Rows.Add(objNewRow)

        dadBug.Update(dtsBug, "tblBug")

        ' The table is dropped so the next Fill builds a fresh table holding only the NewID
        ' column, instead of merging into the old tblBug schema.
        dtsBug.Tables.Remove("tblBug")

        ' Reuses the adapter's SelectCommand to fetch the largest BugID, which is taken as the key
        ' of the row just inserted.
        dadBug.SelectCommand.CommandText = "SELECT MAX(BugID) AS NewID FROM tblBug"

        dadBug.Fill(dtsBug, "tblBug")

        objNewRow = dtsBug.Tables("tblBug").Rows(0)
        mlngBugID = objNewRow("NewID")

        'Reflush treeView and listview
        g_frmBUG.DoAddBug(mlngBugID)

        objNewRow = Nothing
        dadBug = Nothing
        dtsBug = Nothing

    End Sub

    ''' <summary>
    ''' Loads the single row for mlngBugID, overwrites its fields from the form and writes it back.
    ''' Changing the values marks the row Modified, so Update runs UpdateCommand. If no row matches,
    ''' Rows(0) raises an exception before anything is saved.
    ''' </summary>
    Private Sub Edit()

        '*********************************************************
        'Purpose: edit the software Bug details
        'Inputs: none
        'Returns: none
        '*********************************************************

        Dim dadBug As OleDbDataAdapter
        Dim objRow As Object
        Dim dtsBug As DataSet

        dadBug = New OleDbDataAdapter()

        dtsBug = New DataSet

        'create the command objects
        dadBug.SelectCommand = New OleDbCommand("SELECT * FROM tblBug WHERE BugID=" & mlngBugID, cnSOA)

        dadBug.UpdateCommand = New OleDbCommand("UPDATE tblBug SET BugExistVersion=?,BugPriority=?,BugImportance=?,BugFixedVersion=?,BugReporter=?,BugDescription=? " & _
                                    "WHERE BugID=" & mlngBugID, cnSOA)
        ' These six parameters are positional and must match the order of the six ? markers in the
        ' UPDATE text. BugID is written into the WHERE clause directly.
        dadBug.UpdateCommand.Parameters.Add("@BugExistVersion", OleDbType.VarChar, 25, "BugExistVersion")
        dadBug.UpdateCommand.Parameters.Add("@BugPriority", OleDbType.TinyInt, 1, "BugPriority")
        dadBug.UpdateCommand.Parameters.Add("@BugImportance", OleDbType.TinyInt, 1, "BugImportance")
        dadBug.UpdateCommand.Parameters.Add("@BugFixedVersion", OleDbType.VarChar, 25, "BugFixedVersion")
        dadBug.UpdateCommand.Parameters.Add("@BugReporter", OleDbType.VarChar, 50, "BugReporter")
        dadBug.UpdateCommand.Parameters.Add("@BugDescription", OleDbType.VarChar, 10000, "BugDescription")

        dadBug.Fill(dtsBug, "tblBug")
        objRow = dtsBug.Tables("tblBug").Rows(0)

        'Enter the data
        objRow("BugExistVersion") = Trim(cmbBugExistVersion.Text)
        objRow("BugPriority") = nudBugPriority.Value
        objRow("BugImportance") = mudBugImportance.Value
        objRow("BugFixedVersion") = Trim(cmbBugFixedVersion.Text)
        objRow("BugReporter") = Trim(txtBugReporter.Text)
        objRow("BugDescription") = txtBugDescription.Text

        dadBug.Update(dtsBug, "tblBug")

        'Reflush listview
        g_frmBUG.DoUpdateBug(mlngBugID)

        objRow = Nothing
        dadBug = Nothing
        dtsBug = Nothing

    End Sub

    ''' <summary>
    ''' Checks only the description. Trim makes a text of spaces count as blank, and Focus returns
    ''' the cursor to the box so the user can correct it.
    ''' </summary>
    Private Function ValidateInput() As Boolean


        '*********************************************************
        'Purpose: Validate the inputed bug Description
        'Inputs: none
        'Returns: Boolean
        '*********************************************************

        If Trim(txtBugDescription.Text) = "" Then

            MessageBox.Show("Bug description can not be left blank.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtBugDescription.Focus()
            Return False

        End If

        Return True

    End Function

    ''' <summary>
    ''' Fills the combos first, then copies one record into the controls. The result of Read is not
    ''' checked, so a missing BugID makes the field reads throw. Every column must hold a value,
    ''' since a DBNull cannot be assigned to Text or Value. Each priority and importance must also
    ''' lie within its NumericUpDown's Minimum and Maximum.
    ''' </summary>
    Public Sub DoGetBug(ByVal lngBugID As Long)

        '*********************************************************
        'Purpose: get the bug details
        'Inputs: lngBugID
        'Returns: none
        '*********************************************************

        Dim cmdBug As OleDbCommand
        Dim drBug As OleDbDataReader

        'call to populate the bug comboboxes
        DoPopulateBugCombos()

        cmdBug = New OleDbCommand("SELECT * FROM tblBug WHERE BugID=" & lngBugID, cnSOA)

        drBug = cmdBug.ExecuteReader()

        'Read one record
        drBug.Read()

        cmbBugExistVersion.Text = drBug("BugExistVersion")
        nudBugPriority.Value = drBug("BugPriority")
        mudBugImportance.Value = drBug("BugImportance")
        cmbBugFixedVersion.Text = drBug("BugFixedVersion")
        txtBugReporter.Text = drBug("BugReporter")
        txtBugDescription.Text = drBug("BugDescription")

        drBug.Close()

        cmdBug = Nothing
        drBug = Nothing

    End Sub

    ''' <summary>
    ''' Both combos get the same version list for g_lngCurrentSoftware, ordered by Version. Items
    ''' are appended without clearing, so each open of the form must call this only once. Load does
    ''' that in add mode and DoGetBug does it otherwise.
    ''' </summary>
    Private Sub DoPopulateBugCombos()

        '*********************************************************
        'Purpose: populate the bug comboboxes
        'Inputs: none
        'Returns: none
        '*********************************************************

        Dim cmdVersion As OleDbCommand
        Dim drVersion As OleDbDataReader

        cmdVersion = New OleDbCommand("SELECT * FROM tblVersion WHERE SoftwareID=" & g_lngCurrentSoftware & " ORDER BY Version", cnSOA)

        drVersion = cmdVersion.ExecuteReader()

        'add a blank item at the start of the fixed combobox
        cmbBugFixedVersion.Items.Add("")

        Do While drVersion.Read()

            cmbBugExistVersion.Items.Add(drVersion("Version"))
            cmbBugFixedVersion.Items.Add(drVersion("Version"))

        Loop

        drVersion.Close()

        cmdVersion = Nothing
        drVersion = Nothing

    End Sub

    ''' <summary>
    ''' Prepares the panel style. In edit mode the combos are filled later by DoGetBug, so only add
    ''' mode fills them here.
    ''' </summary>
    Private Sub frmBUGDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '*********************************************************
        'Purpose: Initialize objects, populate comboboxes,
        'Inputs: none
        'Returns: none
        '*********************************************************

        'initialize the nicepanel
        ' Initialize NicePanel with NicePanelStyles
        SetupNicePanel(NicePanel1)

        'call to populate the bug combos
        If g_blnAddMode = True Then DoPopulateBugCombos()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click


        '*********************************************************
        'Purpose: OK Button, verify the input and perform Add or Edit
        'Inputs: none
        'Returns: none
        '*********************************************************

        If ValidateInput() = False Then

            Exit Sub

        End If

        ' The mode chosen by whoever opened the form decides whether a new row is inserted or the
        ' row for mlngBugID is updated.
        If g_blnAddMode = True Then

            'run the add procedure
            Add()

        Else

            Edit()

        End If

        ' Reset so the next opening of the form defaults to edit mode unless its caller sets add
        ' mode again.
        g_blnAddMode = False

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Cancel discards the entries without touching the database but still resets the mode, as
        ' OK does.
        g_blnAddMode = False

        Me.Close()

    End Sub

End Class
