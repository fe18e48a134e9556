Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The sales screen opened as the host opens it, on a fresh test database, worked as a user would:
''' buttons clicked, boxes typed into, grid cells edited, and its message boxes answered.
''' </summary>
Public Class Screen
    Implements IDisposable

    Public Shared ReadOnly Port As String = If(Environment.GetEnvironmentVariable("POS_PGPORT"), "54329")
    Public Shared ReadOnly Connection As String = "Host=localhost;Port=" & Port & ";Username=postgres;Database=pos_test"
    Public ReadOnly Form As POSUpdtSLSBAR

    ''' <summary>
    ''' Makes the test database anew from the dialect stand-in, the schema and the test rows.
    ''' </summary>
    Public Shared Sub ResetDatabase()
        Dim root As String = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(root, "db", "schema.sql"))
            root = Path.GetDirectoryName(root)
        End While
        Dim server As String = Connection.Replace("pos_test", "postgres")
        If getdata("", server, "select 1 from pg_database where datname='pos_test'").Rows.Count = 0 Then
            Assert.Equal("", exec_sql("", server, "create database pos_test"))
        End If
        Dim script As String = "drop schema public cascade; create schema public;"
        For Each name In {"stubs/sqlserver.sql", "db/schema.sql", "tests/rows.sql"}
            script &= File.ReadAllText(Path.Combine(root, name))
        Next
        Assert.Equal("", exec_sql("", Connection, script))
    End Sub

    ''' <summary>
    ''' Sets the session values as the menu program does and shows the form.
    ''' </summary>
    Public Sub New(Optional ByVal access As String = "1111", Optional ByVal linkDoc As String = "")
        sUserId = "TESTER"
        sAccess = access
        sLinkDoc = linkDoc
        sMenudesc = "Counter Sales"
        sCompName = "TEST CO"
        sBranCode = "1"
        sFormpara = "POS"
        sComponentPath = AppDomain.CurrentDomain.BaseDirectory
        dsnCompType = "PostgreSQL"
        dsnCompStr = Connection
        Form = New POSUpdtSLSBAR
        Form.Show()
        Application.DoEvents()
    End Sub

    Public Function Box(ByVal name As String) As TextBox
        Return Form.Controls.Find(name, True)(0)
    End Function

    Public Function Grid(ByVal name As String) As DataGridView
        Return Form.Controls.Find(name, True)(0)
    End Function

    Public Function Button(ByVal name As String) As ToolStripButton
        Return CType(Form.Controls.Find("ToolStrip", True)(0), ToolStrip).Items(name)
    End Function

    Public ReadOnly Property Lines As DataGridView
        Get
            Return Grid("DataGridView1")
        End Get
    End Property

    ''' <summary>
    ''' Runs an action while answering each dialog it opens: a message box by the next of the
    ''' answers (a button's text), any other window by the next answer given as an Action(Of Form),
    ''' and a report preview by closing it. Returns the message texts and report texts seen, and
    ''' "closed" when a preview is disposed.
    ''' </summary>
    Public Shared Function Answering(ByVal action As Action, ByVal ParamArray answers() As Object) As List(Of String)
        Dim seen As New List(Of String)
        Dim handled As New HashSet(Of Form)
        Dim pending As New Queue(Of Object)(answers)
        Dim timer As New Timer With {.Interval = 20}
        AddHandler timer.Tick,
            Sub()
                For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If Not dialog.Modal OrElse Not dialog.Visible OrElse handled.Contains(dialog) Then Continue For
                    handled.Add(dialog)
                    If TypeOf dialog Is ShowReport Then
                        seen.Add(dialog.Controls(0).Text)
                        AddHandler dialog.Disposed, Sub() seen.Add("closed")
                        dialog.Close()
                    ElseIf dialog.GetType.Name = "MessageBoxForm" Then
                        seen.Add(dialog.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog))
                        Dim answer As String = If(pending.Count > 0, pending.Dequeue(), "OK")
                        dialog.Controls.OfType(Of Windows.Forms.Button).First(Function(b) b.Text.Replace("&", "") = answer).PerformClick()
                    Else
                        CType(pending.Dequeue(), Action(Of Form))(dialog)
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return seen
    End Function

    Public Function Click(ByVal name As String, ByVal ParamArray answers() As Object) As List(Of String)
        Return Answering(Sub() Button(name).PerformClick(), answers)
    End Function

    ''' <summary>
    ''' Types an item code into the Item Code box and leaves it.
    ''' </summary>
    Public Sub EnterCode(ByVal code As String)
        Box("itemcode").Focus()
        Box("itemcode").Text = code
        Box("prtyname").Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Double-clicks a cell of a grid.
    ''' </summary>
    Public Shared Sub DoubleClick(ByVal grid As DataGridView, ByVal row As Integer)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(grid, {New DataGridViewCellEventArgs(1, row)})
    End Sub

    ''' <summary>
    ''' Types into a cell of the bill's grid and ends the edit.
    ''' </summary>
    Public Sub EditCell(ByVal row As Integer, ByVal column As String, ByVal value As String)
        Lines.CurrentCell = Lines.Rows(row).Cells(column)
        Lines.BeginEdit(True)
        Lines.EditingControl.Text = value
        Lines.EndEdit()
    End Sub

    ''' <summary>
    ''' The rows of a query, a line each: values joined by spaces, numbers without trailing zeros
    ''' and dates as yyyy-MM-dd.
    ''' </summary>
    Public Shared Function Table(ByVal query As String) As String()
        Return getdata("", Connection, query).Rows.Cast(Of DataRow).Select(
            Function(r) String.Join(" ", r.ItemArray.Select(Function(v) If(TypeOf v Is Decimal, CDec(v).ToString("0.####"),
                                                            If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd"), Convert.ToString(v)))))).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub
End Class
