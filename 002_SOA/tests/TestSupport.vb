''' <summary>
''' What the tests share: the test database made from SOA.sql, the UI thread they run on and the
''' timers that act on dialogs and message boxes once they show.
''' </summary>
Friend Module TestSupport

    ' The database Execute, Scalar and OpenConnection use.
    Friend DbPath As String

    ' Makes the database from SOA.sql at path, or at a new temporary file.
    Friend Sub CreateDatabase(Optional ByVal path As String = Nothing)
        DbPath = If(path, IO.Path.Combine(IO.Path.GetTempPath(), "SOA.Test." & Guid.NewGuid().ToString("N") & ".dbs"))
        File.Delete(DbPath)
        Execute(File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SOA.sql")))
    End Sub

    ' Runs sql on the database, with @name set to name if one is given.
    Friend Sub Execute(ByVal sql As String, Optional ByVal name As String = Nothing)
        Using con As New SqliteConnection("Data Source=" & DbPath)
            con.Open()
            Using cmd As New SqliteCommand(sql, con)
                If name IsNot Nothing Then cmd.Parameters.AddWithValue("@name", name)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ' The first value sql selects, with @name set to name if one is given.
    Friend Function Scalar(ByVal sql As String, Optional ByVal name As Object = Nothing) As Object
        Using con As New SqliteConnection("Data Source=" & DbPath)
            con.Open()
            Using cmd As New SqliteCommand(sql, con)
                If name IsNot Nothing Then cmd.Parameters.AddWithValue("@name", name)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ' Opens the program's connection on the database. Its class is the program's own OleDb
    ' stand-in, created by name.
    Friend Sub OpenConnection()
        cnSOA = Activator.CreateInstance(GetType(Common.Globals).Assembly.GetType("System.Data.OleDb.OleDbConnection"), "Provider = Microsoft.Jet.OLEDB.4.0;Data Source = " & DbPath)
        cnSOA.Open()
    End Sub

    Friend Sub CloseForms()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
    End Sub

    ' Runs body, then cleanup, on an STA thread and throws the first exception of body or of an
    ' event handler (on which, with closeOnError, the open forms are closed).
    Friend Sub RunSta(ByVal body As Action, ByVal cleanup As Action, ByVal message As String, Optional ByVal closeOnError As Boolean = False)
        Dim failure As Exception = Nothing
        Dim ui As New Thread(
            Sub()
                Dim onError As ThreadExceptionEventHandler = Sub(sender, e)
                                                                 If failure Is Nothing Then failure = e.Exception
                                                                 If closeOnError Then CloseForms()
                                                             End Sub
                AddHandler Application.ThreadException, onError
                Try
                    body()
                Catch ex As Exception
                    If failure Is Nothing Then failure = ex
                Finally
                    RemoveHandler Application.ThreadException, onError
                    cleanup()
                End Try
            End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()

        Assert.True(ui.Join(TimeSpan.FromSeconds(60)), message)
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ' Opens the connection on the database as product 1 and makes the main window, runs body on an
    ' STA thread, then closes the forms and the connection and deletes the database.
    Friend Sub RunProgram(ByVal body As Action, Optional ByVal message As String = "the forms did not finish in time")
        RunSta(Sub()
                   OpenConnection()
                   g_lngCurrentSoftware = 1
                   g_frmMain = New frmMain
                   body()
               End Sub,
               Sub()
                   CloseForms()
                   If cnSOA IsNot Nothing Then cnSOA.Close()
                   File.Delete(DbPath)
               End Sub, message, True)
    End Sub

    ' Once the form that getForm returns is shown (a modal loop is running), act on it.
    Friend Sub WhenShown(Of T As Form)(ByVal getForm As Func(Of T), ByVal act As Action(Of T))
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f As T = getForm()
                                   If f Is Nothing OrElse Not f.Visible Then Exit Sub
                                   timer.Stop()
                                   act(f)
                               End Sub
        timer.Start()
    End Sub

    ' Runs the UI until condition holds, for 10 seconds at most.
    Friend Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(10)
        Do While Not condition() AndAlso Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ' Once the file dialog is shown, types the path into its file name box and presses Save/Open,
    ' or, with no path, presses Cancel.
    Friend Sub ChooseFile(ByVal dialog As FileDialog, ByVal path As String)
        ' Mono's file dialog keeps its file name box and its buttons in these fields.
        Dim box As ComboBox = CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog), ComboBox)
        Dim button As Button = CType(GetType(FileDialog).GetField(If(path Is Nothing, "cancelButton", "openSaveButton"), BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog), Button)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   If box.FindForm() Is Nothing OrElse Not box.FindForm().Visible Then Exit Sub
                                   timer.Stop()
                                   If path IsNot Nothing Then box.Text = path
                                   button.PerformClick()
                               End Sub
        timer.Start()
    End Sub

    ' Answers every message box (with once, only the next) with result; the returned list
    ' collects their texts.
    Friend Function Answer(ByVal result As DialogResult, Optional ByVal once As Boolean = False) As List(Of String)
        Dim texts As New List(Of String)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible AndAlso f.DialogResult = DialogResult.None Then
                                           If once Then timer.Stop()
                                           ' Mono's message box keeps its text in this field.
                                           texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                           f.DialogResult = result
                                           Exit Sub
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Return texts
    End Function

    ' Clicks the item (or menu item) of that name on parent's bars.
    Friend Sub ClickItem(ByVal parent As Control, ByVal name As String)
        Strips(parent).SelectMany(Function(s) Items(s.Items)).First(Function(i) i.Name = name).PerformClick()
        Application.DoEvents()
    End Sub

    Private Function Items(ByVal collection As ToolStripItemCollection) As IEnumerable(Of ToolStripItem)
        Return collection.Cast(Of ToolStripItem)().SelectMany(Function(i) If(TypeOf i Is ToolStripMenuItem, {i}.Concat(Items(CType(i, ToolStripMenuItem).DropDownItems)), {i}))
    End Function

    Private Function Strips(ByVal parent As Control) As IEnumerable(Of ToolStrip)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) If(TypeOf c Is ToolStrip, {CType(c, ToolStrip)}, Strips(c)))
    End Function

End Module
