Imports System.IO
Imports System.Reflection

''' <summary>
''' One test a job of the sales screen, each on a fresh test database.
''' </summary>
Public Class SalesScreenTests
    ''' <summary>
    ''' Bill numbers are the current year and month followed by a four-digit counter, so the
    ''' expected numbers are built from this.
    ''' </summary>
    ReadOnly yyMM As String = Format(Now, "yyMM")

    Public Sub New()
        Screen.ResetDatabase()
    End Sub

    ''' <summary>
    ''' Sells APPLE JUICE (250) by code and BREAD (80) from the list, paid in cash, and saves.
    ''' </summary>
    Private Shared Function SaveBill(ByVal s As Screen, ByVal cash As String, ByVal ParamArray answers() As Object) As List(Of String)
        s.Click("cmdNew")
        s.EnterCode("11")
        ' Row 1 of the unfiltered list is BREAD, so the bill holds APPLE JUICE at 250 and BREAD at
        ' 80, 330 in all.
        Screen.DoubleClick(s.Grid("DataGridView2"), 1)
        s.Box("prtyname").Text = "JOHN"
        s.Box("telno").Text = "555"
        s.Box("cashrec").Text = cash
        ' With no answers given, "No" is sent to the print prompt that follows a save. The
        ' returned list holds the text of every message box and report seen.
        Return s.Click("cmdSav", If(answers.Length = 0, {"No"}, answers))
    End Function

    Private Shared Function Column(ByVal s As Screen, ByVal name As String) As String()
        ' Val turns each cell into a number, so quantities compare as "1" or "2" whatever decimals
        ' the cell holds.
        Return s.Lines.Rows.Cast(Of DataGridViewRow).Select(Function(r) Val(r.Cells(name).Value).ToString()).ToArray()
    End Function

    Private Shared Function Boxes(ByVal s As Screen, ByVal ParamArray names() As String) As String()
        Return names.Select(Function(n) s.Box(n).Text).ToArray()
    End Function

    <Fact>
    Public Sub OpeningListsLiveItemsAndFollowsAccessFlags()
        Using s As New Screen("0111")
            ' The grid's blank new-row placeholder is left out so only real items are compared.
            Dim items = s.Grid("DataGridView2").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow)
            Assert.Equal({"APPLE JUICE", "BREAD", "CHEESE"}, items.Select(Function(r) r.Cells("description").Value.ToString()))
            Assert.Equal("Counter Sales @ TEST CO (TESTER) Ver. 1.0.0.0", s.Form.Text)
            Assert.Equal({False, False, True}, {s.Button("cmdNew").Enabled, s.Button("cmdSav").Enabled, s.Button("cmdNext").Enabled})
        End Using
    End Sub

    <Fact>
    Public Sub NewBillByCodeAndFromTheFilteredListWithTotals()
        Using s As New Screen()
            s.Click("cmdNew")
            ' A new bill shows the placeholder **NEW** until saving gives it a number.
            Assert.Equal("**NEW**", s.Box("vochno").Text)
            s.EnterCode("11")
            ' Filtering by "bre" leaves BREAD as the only listed item, so double-clicking row 0
            ' adds it after APPLE JUICE.
            s.Box("finditemdesc").Text = "bre"
            Screen.DoubleClick(s.Grid("DataGridView2"), 0)
            Assert.Equal({"000011", "000012"}, s.Lines.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("itemcodefmt").Value))
            Assert.Equal({"1", "2"}, Column(s, "tranno"))
            s.Box("discpct").Text = "10"
            s.Box("cardrec").Text = "100"
            s.Box("cashrec").Text = "200"
            ' 330 less 10% (33) is 297. The card pays 100, leaving a balance of 197, and cash of
            ' 200 overpays that by 3. This shows as change of -3, so nothing remains owed.
            Assert.Equal({"330", "33", "297", "197", "-3", "0"}, Boxes(s, "tamount", "tdiscamnt", "tnetamnt", "gbalance", "cashret", "netbal"))
        End Using
    End Sub

    <Fact>
    Public Sub SavingNumbersTheBillAndPostsIt()
        Using s As New Screen()
            ' Cash 500 against 330 gives change of -170. The only message is the print prompt,
            ' answered No.
            Assert.Equal({"Invoice Generated, Print it ?"}, SaveBill(s, "500"))
            Assert.Equal(yyMM & "0001", s.Box("vochno").Text)
            ' The header keeps the change as -170 and the cash account as its counter account, and
            ' a new bill is not cancelled (0).
            Assert.Equal({"1 " & yyMM & "0001 " & Format(Now, "yyyy-MM-dd") & " JOHN 555 330 330 500 -170 0 0 0 0302020001 TESTER"},
                         Screen.Table("select brancode,vochno,vochdate,prtyname,telno,tamount,tnetamnt,cashrec,cashret,cardrec,netbal,iscancel,corrcode,entruser from glmast"))
            ' Each sold line is a stock-out: its sign and cost quantity are -1 and its cost amount
            ' is negative.
            Assert.Equal({"1 000011 11 1 250 250 250 -1 -1 250 -250 0", "2 000012 12 1 80 80 80 -1 -1 80 -80 0"},
                         Screen.Table("select tranno,itemcodefmt,itemcode,qty,rate,amount,netamnt,drcrsign,costqty,costrate,costamnt,iscancel from ictran where vochtype='POS' order by tranno"))
            ' Cash received (500, debit) less cash returned (-170, credit) on the cash account
            ' equals the sales credits, 250 + 80 = 330. These are posted from transaction 1001 on,
            ' with the item in the remark.
            Assert.Equal({"1 0302020001 TO RECORD CASH RECEIPTS 500 D", "2 0302020001 TO RECORD CASH RETURNED -170 C",
                          "1001 0501010001 TO RECORD SALES 000011 - APPLE JUICE 250 C", "1002 0501010001 TO RECORD SALES 000012 - BREAD 80 C"},
                         Screen.Table("select tranno,acctcode,remarks,amount,drcrtype from gltran where iscancel=0 order by tranno,remarks"))
            ' Stock falls by the one sold of each item, from the 10 and 20 that the cancellation
            ' test shows being restored.
            Assert.Equal({"000011 9 200", "000012 19 60"}, Screen.Table("select itemcodefmt,stockpos,costrate from icitems where itemcodefmt in ('000011','000012') order by 1"))

            SaveBill(s, "500")
            ' The counter goes up by one for the next bill of the same month.
            Assert.Equal(yyMM & "0002", s.Box("vochno").Text)
        End Using
    End Sub

    <Fact>
    Public Sub SavingIsRefusedWithoutLinesOrWithABalance()
        Using s As New Screen()
            s.Click("cmdNew")
            ' Saving with no lines is stopped before anything is asked.
            Assert.Equal({"No Child Transactions exist, save will not process further"}, s.Click("cmdSav"))
            s.EnterCode("11")
            s.Box("cashrec").Text = "100"
            ' Cash 100 against 250 gives no change and leaves 150 owed.
            Assert.Equal({"0", "150"}, Boxes(s, "cashret", "netbal"))
            Assert.Equal({"Balance must be Zero, Invoice cannot be saved"}, s.Click("cmdSav", "OK"))
            ' Neither refusal wrote a header or a line.
            Assert.Equal({"0 0"}, Screen.Table("select (select count(*) from glmast), (select count(*) from ictran where vochtype='POS')"))
            ' Save stays enabled so the bill can still be corrected and saved.
            Assert.True(s.Button("cmdSav").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub EditingRebuildsTheLinesAndUndoRestoresThem()
        Using s As New Screen()
            SaveBill(s, "500")
            s.Click("cmdEdt")
            ' BDel removes the current row, here APPLE JUICE, so row 0 becomes BREAD.
            s.Lines.CurrentCell = s.Lines.Rows(0).Cells("qty")
            CType(s.Form.Controls.Find("BDel", True)(0), Windows.Forms.Button).PerformClick()
            s.EditCell(0, "qty", "2")
            ' BREAD at quantity 2 is 160. Against the 500 cash the change becomes -340, leaving
            ' nothing owed.
            Assert.Equal({"160", "-340", "0"}, Boxes(s, "tamount", "cashret", "netbal"))
            s.Click("cmdSav", "No")
            ' Only one line remains, renumbered 1 and not cancelled, so saving an edit replaces
            ' the stored lines rather than flagging the removed one.
            Assert.Equal({"1 000012 2 160 0"}, Screen.Table("select tranno,itemcodefmt,qty,amount,iscancel from ictran where vochtype='POS'"))
            ' The postings are rebuilt the same way: cash 500 as a debit, change -340 as a credit
            ' and a single sales credit of 160.
            Assert.Equal({"1 500 D", "2 -340 C", "1001 160 C"}, Screen.Table("select tranno,amount,drcrtype from gltran order by tranno"))
            ' APPLE JUICE is back at 10, and BREAD is down two from its 20, to 18.
            Assert.Equal({"000011 10", "000012 18"}, Screen.Table("select itemcodefmt,stockpos from icitems where itemcodefmt in ('000011','000012') order by 1"))

            s.Click("cmdEdt")
            s.EditCell(0, "qty", "5")
            Assert.Equal("400", s.Box("tamount").Text)
            ' Undo drops the unsaved quantity 5 (400) and reloads the saved bill, leaving Save
            ' disabled.
            s.Click("cmdRev")
            Assert.Equal({"2"}, Column(s, "qty"))
            Assert.Equal("160", s.Box("tamount").Text)
            Assert.False(s.Button("cmdSav").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub CancellingMarksTheBillAndLocksIt()
        Using s As New Screen()
            SaveBill(s, "500")
            ' The check constraint makes any update that sets glmast.iscancel above 0 fail, which
            ' drives the cancellation down its failure path.
            Assert.Equal("", exec_sql("", Screen.Connection, "alter table glmast add constraint open_only check (iscancel<=0)"))
            ' Index 1 is the message that follows the confirmation prompt, which was answered Yes.
            Assert.StartsWith("Cancellation Failed", s.Click("cmdDel", "Yes", "OK")(1))
            ' After the failure no table is marked cancelled: lines, postings and header all still
            ' read 0.
            Assert.Equal({"0 0 0"}, Screen.Table("select (select max(iscancel) from ictran where vochtype='POS'),(select max(iscancel) from gltran),iscancel from glmast"))
            Assert.Equal("", exec_sql("", Screen.Connection, "alter table glmast drop constraint open_only"))
            ' With the constraint dropped, the same cancellation goes through.
            Assert.Equal({"Are You Sure, Cancel this document ?", "Document Cancelled Seccessfully!"}, s.Click("cmdDel", "Yes", "OK"))
            Assert.Equal({"1 1 1 TESTER"}, Screen.Table("select (select max(iscancel) from ictran where vochtype='POS'),(select min(iscancel) from gltran),iscancel,cancuser from glmast"))
            ' Cancelling returns the sold quantities, putting stock back to 10 and 20.
            Assert.Equal({"10", "20"}, Screen.Table("select stockpos from icitems where itemcodefmt in ('000011','000012') order by 1"))
            s.Click("cmdNext")
            Assert.Equal(yyMM & "0001", s.Box("vochno").Text)
            Assert.True(s.Form.Controls.Find("isCancel", True)(0).Visible)
            ' A cancelled bill shows its cancelled mark and can no longer be edited, cancelled
            ' again or printed.
            Assert.False(s.Button("cmdEdt").Enabled Or s.Button("cmdDel").Enabled Or s.Button("cmdPrnt").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub PreviousAndNextWalkTheBillsAndStopAtTheEnds()
        Using s As New Screen()
            SaveBill(s, "500")
            SaveBill(s, "500")
            Dim walk As New List(Of String)
            ' After the second save the screen shows bill 0002. The second Prev and the second
            ' Next change nothing because there is no bill beyond either end.
            For Each name In {"cmdPrev", "cmdPrev", "cmdNext", "cmdNext"}
                s.Click(name)
                walk.Add(s.Box("vochno").Text)
            Next
            Assert.Equal({yyMM & "0001", yyMM & "0001", yyMM & "0002", yyMM & "0002"}, walk)
            Assert.Equal({"1", "1"}, Column(s, "qty"))
        End Using
    End Sub

    <Fact>
    Public Sub FindingByNumberAndItemOpensTheBill()
        Using s As New Screen()
            SaveBill(s, "500")
            s.Click("cmdNew")
            s.EnterCode("13")
            s.Box("cashrec").Text = "2000"
            s.Click("cmdSav", "No")
            Dim found = s.Grid("FindGrid")
            Dim numbers = Function() found.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells("InvoiceNo").Value).ToArray()
            ' A partial number narrows the found list to the second bill alone.
            s.Box("findvochno").Text = "0002"
            Assert.Equal({yyMM & "0002"}, numbers())
            s.Box("findvochno").Text = ""
            ' With the number filter cleared, searching by item finds only the first bill, the one
            ' holding BREAD.
            s.Box("FindItem").Text = "BREAD"
            Assert.Equal({yyMM & "0001"}, numbers())
            ' Double-clicking the found row loads that bill with its two lines.
            Screen.DoubleClick(found, 0)
            Assert.Equal(yyMM & "0001", s.Box("vochno").Text)
            Assert.Equal({"1", "1"}, Column(s, "qty"))
        End Using
    End Sub

    <Fact>
    Public Sub ALinkedDocumentOpensOntoThatBill()
        Using s As New Screen()
            SaveBill(s, "500")
        End Using
        ' The header's iscancel is set to null, and the checks below expect the bill to open with
        ' Edit and Print enabled all the same.
        Assert.Equal("", exec_sql("", Screen.Connection, "update glmast set iscancel=null"))
        ' A link-document number makes the form open directly on that bill rather than on a blank
        ' one.
        Using s As New Screen("1101", yyMM & "0001")
            Assert.Equal({yyMM & "0001", "JOHN", "330"}, Boxes(s, "vochno", "prtyname", "tamount"))
            Assert.Equal({"250", "80"}, Column(s, "amount"))
            Assert.Equal({True, False, True}, {s.Button("cmdEdt").Enabled, s.Button("cmdDel").Enabled, s.Button("cmdPrnt").Enabled})
        End Using
    End Sub

    <Fact>
    Public Sub TheSalesSlipIsPreviewedAndPrintedFromTheStoredBill()
        Using s As New Screen()
            ' Answering Yes previews the slip, so seen holds the prompt, the report text and
            ' "closed".
            Dim seen = SaveBill(s, "500", "Yes")
            Dim printed As New StringWriter
            Dim output = Console.Out
            ' Printing writes the slip to the console, so output is captured here and put back in
            ' Finally even if the click throws.
            Console.SetOut(printed)
            Try
                s.Click("cmdPrnt")
            Finally
                Console.SetOut(output)
            End Try
            seen.AddRange(s.Click("cmdInvcsPict"))
            ' Three entries come from the save and two from the picture button's preview.
            Assert.Equal(5, seen.Count)
            ' The printed text matches the preview, so both come from the same stored bill.
            Assert.Equal(printed.ToString(), seen(1))
            Assert.Equal({"closed", seen(1), "closed"}, seen.Skip(2))
            Dim lines = seen(1).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal(10, lines.Length)
            Assert.Contains(vbTab & "APPLE JUICE" & vbTab, lines(1))
            Assert.Contains(vbTab & "BREAD" & vbTab, lines(2))
            ' The parameters carry cash 500, change -170, total 330, two zeros, then the name and
            ' telephone.
            Assert.Equal({"Parameter 0: 500", "Parameter 1: -170", "Parameter 2: 330", "Parameter 3: 0", "Parameter 4: 0",
                          "Parameter 5: JOHN", "Parameter 6: 555"}, lines.Skip(3))
        End Using
    End Sub

    <Fact>
    Public Sub QuantityTakesNumbersOnlyAndTheLookUpAndNumberingServeTheBill()
        Using s As New Screen()
            s.Click("cmdNew")
            s.EnterCode("11")
            s.Lines.CurrentCell = s.Lines.Rows(0).Cells("qty")
            s.Lines.BeginEdit(True)
            Dim editor = s.Lines.EditingControl
            Dim refused = Function(key As Char)
                              Dim e As New KeyPressEventArgs(key)
                              ' OnKeyPress is protected, so it is invoked by reflection. Handled
                              ' set to True means the key was refused.
                              GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(editor, {e})
                              Return e.Handled
                          End Function
            editor.Text = "2"
            ' With "2" in the cell, a digit, the first point and backspace pass, while a letter is
            ' refused.
            Assert.Equal({False, False, True, False}, {refused("5"c), refused("."c), refused("a"c), refused(ChrW(8))})
            editor.Text = "2.5"
            ' A second decimal point is refused once the text already has one.
            Assert.True(refused("."c))
            s.Lines.EndEdit()
            ' Quantity 2.5 at 250 gives 625.
            Assert.Equal("625", s.Box("tamount").Text)

            Dim picked As String = Nothing
            ' The help window is answered by picking row 1 of its only grid and pressing its only
            ' button, which returns that row's code.
            Screen.Answering(Sub() picked = HelpShow("itemcodefmt", s.Form.Name, "", "itemcodefmt", ""),
                             CType(Sub(help As Form)
                                       Dim list = help.Controls.OfType(Of DataGridView).Single()
                                       Assert.Equal(4, list.Rows.Count)
                                       list.CurrentCell = list.Rows(1).Cells(0)
                                       help.Controls.OfType(Of Windows.Forms.Button).Single().PerformClick()
                                   End Sub, Action(Of Form)))
            Assert.Equal("000012", picked)
            ' Closing the help window instead returns an empty string.
            Screen.Answering(Sub() picked = HelpShow("itemcodefmt", s.Form.Name, "", "itemcodefmt", ""), CType(Sub(help As Form) help.Close(), Action(Of Form)))
            Assert.Equal("", picked)

            Assert.Equal("", exec_sql("", Screen.Connection, "insert into glmast(brancode,vochtype,vochno) values (1,'POS','26110007'),(2,'POS','26120005')"))
            ' Numbers follow the highest for the same branch and period. Branch 1 has 26110007, so
            ' 2611 gives 26110008. The only 2612 number belongs to branch 2, so branch 1 starts at
            ' 26120001.
            Assert.Equal({"26110008", "26120001"}, {GLModule.ChckGLVno("1", "POS", "2611"), GLModule.ChckGLVno("1", "POS", "2612")})
        End Using
    End Sub
End Class
