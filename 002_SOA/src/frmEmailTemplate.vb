Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' Dialog that edits one row of tblEmailTemplate; the global gblnIsAddEmailTemplateMode chooses
''' between insert and update, and an open Email window is refreshed after each save.
''' </summary>
Public Class frmEmailTemplate
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' ID of the template being edited, 0 for a new one. After an insert it holds the new ID.
    ''' </summary>
    Public mlngEmailTemplateID As Long

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the four text boxes from the template with the given ID; it does not set
    ''' mlngEmailTemplateID, which the update in DoSaveEmailTemplate uses as its key.
    ''' </summary>
    Public Sub DoGetEmailTemplate(ByVal lngEmailTemplateID As Long)
        Dim cmdTemplate As OleDbCommand
        Dim drTemplate As OleDbDataReader

        cmdTemplate = New OleDbCommand("SELECT * FROM tblEmailTemplate WHERE EmailTemplateID=?", cnSOA)
        cmdTemplate.Parameters.Add("@EmailTemplateID", OleDbType.Integer).Value = lngEmailTemplateID
        drTemplate = cmdTemplate.ExecuteReader
        drTemplate.Read()
        txtName.Text = drTemplate.Item("EmailTemplateName")
        txtSubject.Text = drTemplate.Item("EmailTemplateSubject")
        txtAttachment.Text = drTemplate.Item("EmailTemplateAttachment")
        txtBody.Text = drTemplate.Item("EmailTemplateBody")
        drTemplate.Close()

        cmdTemplate = Nothing
        drTemplate = Nothing
    End Sub

    ''' <summary>
    ''' Writes the boxes to the table and then keeps the Email window in step. Name and attachment
    ''' path are trimmed; subject and body are stored as typed.
    ''' </summary>
    Private Sub DoSaveEmailTemplate()
        Dim cmdTemplate As OleDbCommand
        Dim drTemplate As OleDbDataReader
        Dim row As Integer

        If gblnIsAddEmailTemplateMode = True Then
            cmdTemplate = New OleDbCommand("INSERT INTO tblEmailTemplate (EmailTemplateName,EmailTemplateSubject,EmailTemplateAttachment,EmailTemplateBody) VALUES(?,?,?,?)", cnSOA)
        Else
            cmdTemplate = New OleDbCommand("UPDATE tblEmailTemplate SET EmailTemplateName=?,EmailTemplateSubject=?,EmailTemplateAttachment=?,EmailTemplateBody=? WHERE EmailTemplateID=?", cnSOA)
        End If
        ' Positional parameters, in the order of the column list above.
        cmdTemplate.Parameters.Add("@EmailTemplateName", OleDbType.VarChar).Value = Trim(txtName.Text)
        cmdTemplate.Parameters.Add("@EmailTemplateSubject", OleDbType.VarChar).Value = txtSubject.Text
        cmdTemplate.Parameters.Add("@EmailTemplateAttachment", OleDbType.VarChar).Value = Trim(txtAttachment.Text)
        cmdTemplate.Parameters.Add("@EmailTemplateBody", OleDbType.VarChar).Value = txtBody.Text
        ' Only the update has a fifth placeholder, the WHERE key, so its parameter must come after
        ' the four values.
        If gblnIsAddEmailTemplateMode = False Then
            cmdTemplate.Parameters.Add("@EmailTemplateID", OleDbType.Integer).Value = mlngEmailTemplateID
        End If
        cmdTemplate.ExecuteNonQuery()

        If gblnIsAddEmailTemplateMode = True Then
            'Get last added template ID
            cmdTemplate = New OleDbCommand("SELECT MAX(EmailTemplateID) AS NewID FROM tblEmailTemplate", cnSOA)
            ' The highest key is taken as the ID of the row just inserted, e.g. if the highest ID
            ' after the insert is 8, mlngEmailTemplateID becomes 8 and the Email window is told to
            ' add template 8.
            drTemplate = cmdTemplate.ExecuteReader
            drTemplate.Read()
            mlngEmailTemplateID = drTemplate.Item("NewID")
            drTemplate.Close()
            ' The template list exists only while the Email window is open.
            If Not g_frmEmail Is Nothing Then g_frmEmail.DoAddEmailTemplate(mlngEmailTemplateID)
        ElseIf Not g_frmEmail Is Nothing Then
            ' Shows the new name in the list and the saved text in the Email window.
            With g_frmEmail.vsfGridTemplate
                ' Every row is scanned, header included, and each row whose ID cell matches gets
                ' the trimmed name, so the entry keeps its place without a reload.
                For row = 0 To .Rows.Count - 1
                    If .Item(row, .Cols("EmailTemplateID").Index) = mlngEmailTemplateID Then .Item(row, .Cols("EmailTemplateName").Index) = Trim(txtName.Text)
                Next
            End With
            g_frmEmail.DoGetEmailTemplate(mlngEmailTemplateID)
        End If

        cmdTemplate = Nothing
        drTemplate = Nothing
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Trim makes a name of only spaces count as blank; the dialog then stays open with focus
        ' on the name box.
        If Trim(txtName.Text) = "" Then
            MessageBox.Show("Template name can not be left blank.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtName.Focus()
            Exit Sub
        End If

        DoSaveEmailTemplate()

        ' The flag is reset so the next opening is in edit mode unless the caller sets it again.
        gblnIsAddEmailTemplateMode = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel saves nothing but resets the add-mode flag as OK does.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        gblnIsAddEmailTemplateMode = False
        Me.Close()
    End Sub

    Private Sub btnAttachment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttachment.Click
        With OpenFileDialog1
            .Title = "Add Attachment"
            .Filter = "All Files(*.*)|*.*"
            ' Only the chosen path goes into the box; the save stores it trimmed.
            If .ShowDialog() = DialogResult.OK Then txtAttachment.Text = .FileName
        End With
    End Sub

    ''' <summary>
    ''' Clears the global instance reference whichever way the dialog is closed.
    ''' </summary>
    Private Sub frmEmailTemplate_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        frmEmailTemplateInst = Nothing
    End Sub

End Class
