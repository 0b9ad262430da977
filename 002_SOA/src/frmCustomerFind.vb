' Finds customers for the current software by turning each filled criteria box into a
' parameterised LIKE filter on tblCustomer. The matching CustomerIDs are cached in a collection,
' and each Find Next click selects the next of them in the grid on g_frmCustomer. The cache, its
' two position counters and the stored search key persist between clicks, and any change to the
' criteria rebuilds them. Closing the form clears g_frmCustomerFind.
Imports System.Data.OleDb

Public Class frmCustomerFind
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region "Constants and Variables"

    ''' <summary>
    ''' CustomerIDs returned by the last query, in reader order; a VB Collection is 1-based, so
    ''' items run from 1 to Count.
    ''' </summary>
    Private m_oFoundIDColl As Collection
    ''' <summary>
    ''' Number of cached IDs already shown; 0 before the first click, so the next item is this value
    ''' plus one.
    ''' </summary>
    Private m_lFoundColl_Index As Integer
    ''' <summary>
    ''' Grid row where the next FindRow search starts; it goes up by one per result shown, whichever
    ''' row the last match was on.
    ''' </summary>
    Private m_lFoundGrid_Index As Integer
    ''' <summary>
    ''' Key of the query that filled the cache; comparing against it tells whether the criteria
    ''' changed since the last click.
    ''' </summary>
    Private m_strSearchText As String
#End Region

    ''' <summary>
    ''' Only empties the boxes; the cached results stay until the next search builds a different
    ''' key.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        txtName.Clear()
        txtEmail.Clear()
        txtOrderID.Clear()
        txtCustomerID.Clear()
        txtSoftwareUniqueID.Clear()
        txtSoftwareLicenseKey.Clear()
        txtName.Focus()

    End Sub

    ''' <summary>
    ''' Each Validating handler trims its box when focus leaves, so leading or trailing spaces are
    ''' not sent in the LIKE pattern.
    ''' </summary>
    Private Sub txtcustomerID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCustomerID.Validating
        txtCustomerID.Text = txtCustomerID.Text.Trim()
    End Sub

    Private Sub txtEmail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmail.Validating
        txtEmail.Text = txtEmail.Text.Trim()
    End Sub

    Private Sub txtName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtName.Validating
        txtName.Text = txtName.Text.Trim()
    End Sub

    Private Sub txtorderID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOrderID.Validating
        txtOrderID.Text = txtOrderID.Text.Trim()
    End Sub

    Private Sub txtSoftwareLicenseKey_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSoftwareLicenseKey.Validating
        txtSoftwareLicenseKey.Text = txtSoftwareLicenseKey.Text.Trim()
    End Sub

    Private Sub txtSoftwareUniqueID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSoftwareUniqueID.Validating
        txtSoftwareUniqueID.Text = txtSoftwareUniqueID.Text.Trim()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    '--------------------------------------------------------------------------------------------------
    ' Procedure:   Form_Closed
    ' Purpose:     Code needed for proper initialization for MDI Forms
    '--------------------------------------------------------------------------------------------------
    Private Sub frmCustomerFind_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'Code needed for proper initialization for MDI Forms
        g_frmCustomerFind = Nothing
    End Sub

    ''' <summary>
    ''' Each click advances by one match, running the query only when the criteria have changed.
    ''' </summary>
    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        FindRecord()
    End Sub

    '--------------------------------------------------------------------------------------------------
    ' Procedure:   Form_Load
    ' Purpose:     Code needed to adhere to Microsoft User Interface Guidelines
    '--------------------------------------------------------------------------------------------------
    Private Sub frmCustomerFind_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetupNicePanel(NicePanel1)
    End Sub

    '----------------------------------------------------------------------------------------------------
    ' Procedure:    FindRecord
    '
    ' Description:  Finds First Occurance of the Specified Record
    '
    ' Created:      06/12/03
    '----------------------------------------------------------------------------------------------------
    Private Sub FindRecord()

        Dim iIndex As Integer
        Dim lGridCustomerID As Long
        Dim strSQL As String
        Dim strSearchKey As String
        ' OleDb parameters are positional, so values must be added in the same order as the ?
        ' placeholders appended below.
        Dim oValues As New List(Of String)
        Dim oCmd As OleDbCommand
        Dim oDR As OleDbDataReader

        strSQL = ""

        '	Build SQL AND clauses as appropriate based on data entered
        If Not (txtName.Text = "") Then
            ' Each non-empty box adds one AND clause and its value wrapped in %, so typing "smi"
            ' matches "%smi%" anywhere in the column.
            strSQL = strSQL & " AND CustomerName LIKE ?"
            oValues.Add("%" & txtName.Text & "%")
        End If
        If Not (txtEmail.Text = "") Then
            strSQL = strSQL & " AND CustomerEmail LIKE ?"
            oValues.Add("%" & txtEmail.Text & "%")
        End If
        If Not (txtSoftwareUniqueID.Text = "") Then
            strSQL = strSQL & " AND CustomerSoftwareUniqueID LIKE ?"
            oValues.Add("%" & txtSoftwareUniqueID.Text & "%")
        End If
        If Not (txtSoftwareLicenseKey.Text = "") Then
            strSQL = strSQL & " AND CustomerSoftwareLicenseKey LIKE ?"
            oValues.Add("%" & txtSoftwareLicenseKey.Text & "%")
        End If
        If Not (txtOrderID.Text = "") Then
            strSQL = strSQL & " AND CustomerOrderID LIKE ?"
            oValues.Add("%" & txtOrderID.Text & "%")
        End If
        If Not (txtCustomerID.Text = "") Then
            strSQL = strSQL & " AND CustomerSOAID LIKE ?"
            oValues.Add("%" & txtCustomerID.Text & "%")
        End If

        ' Still empty means no box was filled, so there is nothing to filter on.
        If (strSQL = "") Then 'no search data entered
            MessageBox.Show("Please enter the information tobe searched.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtName.Focus()
            Exit Sub
        End If


        ' Only g_lngCurrentSoftware is concatenated into the SQL. All typed text goes through parameters.
        strSQL = "SELECT CustomerID FROM tblCustomer WHERE SoftwareID=" & _
            CStr(g_lngCurrentSoftware) & strSQL
        ' The SQL and each parameter value are joined with null characters; for example, Name "ab"
        ' and Email "x" give the SQL, then "%ab%", then "%x%", each separated by a null.
        strSearchKey = strSQL & vbNullChar & String.Join(vbNullChar, oValues)

        ' A different key discards the cache and both counters; the same key skips the query and
        ' continues through the cached IDs.
        If strSearchKey <> m_strSearchText Then
            m_oFoundIDColl = Nothing
            m_lFoundGrid_Index = 0
            m_lFoundColl_Index = 0

            'Search and find all occurrances and save them in a collection
            m_oFoundIDColl = New Collection
            oCmd = New OleDbCommand(strSQL, cnSOA)
            For Each strValue As String In oValues
                ' Values are added in oValues order, which matches the placeholder order in
                ' strSQL.
                oCmd.Parameters.AddWithValue("?", strValue)
            Next
            oDR = oCmd.ExecuteReader()
            While (oDR.Read())
                m_oFoundIDColl.Add(oDR("CustomerID"))
            End While
            ' The key is stored only after every row has been read, so the next click with the
            ' same criteria reuses this list.
            m_strSearchText = strSearchKey
            oDR.Close()
            oDR = Nothing
            oCmd = Nothing
        End If

        'Found all occurances, search the collection and display the record on screen
        If (m_lFoundColl_Index < m_oFoundIDColl.Count()) Then
            m_lFoundColl_Index = m_lFoundColl_Index + 1
            lGridCustomerID = CLng(m_oFoundIDColl.Item(m_lFoundColl_Index))
            m_lFoundGrid_Index = m_lFoundGrid_Index + 1
            ' When the start row is still inside the grid, the CustomerID column is searched from
            ' that row for this ID.
            If m_lFoundGrid_Index < g_frmCustomer.vsfGrid.Rows.Count Then
                'Get the row number of the next occurance from the flex grid
                iIndex = g_frmCustomer.vsfGrid.FindRow(CStr(lGridCustomerID), m_lFoundGrid_Index, _
                        g_frmCustomer.vsfGrid.Cols("CustomerID").Index, False, False, False)

                ' Only a row from 1 up to the last grid row is selected; any other result leaves
                ' the current selection unchanged.
                If ((iIndex > 0) And (iIndex < g_frmCustomer.vsfGrid.Rows.Count)) Then
                    'Select the Customer record in the List flexgrid
                    g_frmCustomer.vsfGrid.Select(iIndex, 0)
                End If
            Else
                ' The start row has moved past the last grid row, so the search ends even if
                ' cached IDs remain.
                MessageBox.Show("Search finished.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

        Else
            MessageBox.Show("Search finished", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

    End Sub


End Class
