''' <summary>
''' The session values that the menu program sets before it opens a form, and the database calls
''' that the forms share. dsnCompType names the kind of database; only PostgreSQL, standing in for
''' SQL Server, is served.
''' </summary>
Public Module CommModule

    Public sComponentPath As String = ""
    Public sMenudesc As String = ""
    Public sCompName As String = ""
    Public sCompaddr As String = ""
    Public sCompSRBNo As String = ""
    Public sCompemailid As String = ""
    Public sCompgstno As String = ""
    Public sCompntnno As String = ""
    Public sUserId As String = ""
    Public sAccess As String = ""
    Public sBranCode As String = ""
    Public sFormpara As String = ""
    Public sLinkDoc As String = ""
    ''' <summary>A date in this form is read back by CDate.</summary>
    Public sDtFormatMMM As String = "dd-MMM-yyyy"
    ''' <summary>Date only, for comparing days.</summary>
    Public sDtQuery As String = "yyyy/MM/dd"
    Public dsnCompType As String = ""
    Public dsnCompStr As String = ""

    Public Function GetToday() As Date
        Return Now
    End Function

    ''' <summary>
    ''' a / b, and 0 when b is 0.
    ''' </summary>
    Public Function calcDiv(ByVal a As Double, ByVal b As Double) As Double
        If b = 0 Then Return 0
        Return a / b
    End Function

    ''' <summary>
    ''' The rows of a query; an empty table when it fails, with the error on standard error.
    ''' </summary>
    Public Function getdata(ByVal compType As String, ByVal connection As String, ByVal query As String) As DataTable
        Dim table As New DataTable
        Try
            Using adapter As New Npgsql.NpgsqlDataAdapter(query, connection)
                adapter.Fill(table)
            End Using
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message & " - " & query)
        End Try
        Return table
    End Function

    ''' <summary>
    ''' Runs a statement: "" on success, else the error's message. The values given are its
    ''' parameters @p0, @p1, ...
    ''' </summary>
    Public Function exec_sql(ByVal compType As String, ByVal connection As String, ByVal statement As String, ByVal ParamArray values() As Object) As String
        Try
            Using cn As New Npgsql.NpgsqlConnection(connection)
                Using cmd As New Npgsql.NpgsqlCommand(statement, cn)
                    For i As Integer = 0 To values.Length - 1
                        cmd.Parameters.AddWithValue("p" & i, values(i))
                    Next
                    cn.Open()
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' True when a row of the table meets the condition.
    ''' </summary>
    Public Function check_tranexist(ByVal compType As String, ByVal connection As String, ByVal table As String, ByVal condition As String) As Boolean
        Return getdata(compType, connection, "select 1 from " & table & " where " & condition).Rows.Count > 0
    End Function

    ''' <summary>
    ''' The item look-up: a modal list of the live items to pick one from. It returns the picked
    ''' row's value of returnField, or "" when the list is closed without a pick.
    ''' </summary>
    Public Function HelpShow(ByVal helpField As String, ByVal formName As String, ByVal condition As String, ByVal returnField As String, ByVal initialValue As String) As String
        Dim picked As String = ""
        Dim help As New Form With {.Text = "Items", .StartPosition = FormStartPosition.CenterParent, .Size = New Size(600, 400)}
        Dim list As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                           .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
        Dim pick As New Button With {.Text = "&Select", .Dock = DockStyle.Bottom}
        list.DataSource = getdata(dsnCompType, dsnCompStr,
            "select itemcodefmt,itemdesc from icitems where (iscancel is null or iscancel<=0) " &
            "and (inactive is null or inactive<=0) order by itemdesc")
        Dim pickRow = Sub()
                          If list.CurrentRow Is Nothing Then Exit Sub
                          picked = Convert.ToString(list.CurrentRow.Cells(returnField).Value)
                          help.Close()
                      End Sub
        AddHandler list.CellDoubleClick, Sub(sender, e) If e.RowIndex >= 0 Then pickRow()
        AddHandler pick.Click, Sub(sender, e) pickRow()
        help.Controls.Add(list)
        help.Controls.Add(pick)
        help.ShowDialog()
        help.Dispose()
        Return picked
    End Function

End Module
