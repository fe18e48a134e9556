' Saves a point-of-sale sales invoice. It checks the form, assigns a voucher number if needed,
' writes the header to glmast, and rewrites the item lines in ictran, recomputing each item's cost
' rate and stock as it goes. It then rebuilds the invoice's ledger lines in gltran: one per
' payment or discount, plus one sales credit per item line. Finally it spreads the discount over
' the item lines and recomputes their net amounts. Both tables are rebuilt the same way: first
' mark every existing row for the voucher cancelled, then write live rows, then delete whatever is
' still marked. The steps share the form-level mQuery, mErrMessage, misErrors and mtranno, so
' their order matters.
Imports System.Data.OleDb
Imports System.Math
Imports MySql.Data.MySqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Partial Public Class POSUpdtSLSBAR
    Inherits System.Windows.Forms.Form

    Private Sub cmdsav_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSav.Click
        Dim result As MsgBoxResult
        Dim cntRow As Integer

        ' The time is stamped on the form first, so the header update below stores the save time
        ' rather than the time the invoice was opened.
        vochtime.Text = Format(CommModule.GetToday(), "HH:mm")
        ' Runs before the checks so that the balance test reads whatever RefrTotal leaves in
        ' netbal.
        Call RefrTotal()
        ' vbEmpty converts to 0, which resets the error count. Each check below runs only while
        ' the count is still zero, so at most one warning is shown per click.
        misErrors = vbEmpty
        If misErrors <= 0 And IsDBNull(vochdate.Value) Then
            result = MsgBox("Date not properly entered!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If
        If misErrors <= 0 And DataGridView1.Rows.Count <= 0 Then
            result = MsgBox("No Child Transactions exist, save will not process further", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If
        ' Only a positive balance blocks the save; zero or a negative balance passes. The OkCancel
        ' answer is not read, so both buttons just cancel the save.
        If misErrors <= 0 And Val(netbal.Text) > 0 Then
            result = MsgBox("Balance must be Zero, Invoice cannot be saved", MsgBoxStyle.OkCancel, "WARNING")
            misErrors = misErrors + 1
        End If
        If misErrors > 0 Then
            vochdate.Focus()
        Else
            txtMessage.Text = ""
            mErrMessage = ""
            misErrors = vbEmpty
            Dim mVrNo As String = ""
            ' Val returns 0 for text that does not start with a digit, so an empty box, "**NEW**"
            ' or "0" all get a fresh number. The period passed is the date as yyMM; for example,
            ' 15 March 2024 gives "2403".
            If Val(vochno.Text) <= 0 Or vochno.Text = "**NEW**" Then
                mVrNo = GLModule.ChckGLVno(brancode.Text, vochtype.Text, Format(vochdate.Value, "yyMM"))
                vochno.Text = Trim(mVrNo)
            End If
            '------------------------------------------------------------------------------
            mQuery = "brancode=" & Val(brancode.Text) & " and  vochtype='" & SqlText(Trim(vochtype.Text)) & "' "
            mQuery = mQuery & "and vochno='" & SqlText(Trim(vochno.Text)) & "' "
            '------------------------------------------------------------------------------
            If check_tranexist(dsnCompType, dsnCompStr, "glmast", mQuery) = True Then
            Else
                ' Only a skeleton row with the key and entry audit fields is inserted. The Update
                ' below fills every other column, so new and existing invoices share one update
                ' path.
                mQuery = "Insert Into glmast(brancode,vochtype,vochno,"
                mQuery = mQuery + "iscancel,cancuser,cancdate,entruser,entrdate) "
                mQuery = mQuery + "Values(" & Val(brancode.Text) & ",'" & SqlText(vochtype.Text) & "',"
                mQuery = mQuery + "'" & SqlText(Trim(vochno.Text)) & "',"
                mQuery = mQuery + "0,'','','" & SqlText(sUserId) & "','" & Format(Now, "yyyyMMdd HH:mm") & "'"
                mQuery = mQuery + ")"
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) <= 0 Then
                    CurRec = vbNull
                Else
                    ' The failing statement is shown together with the error so the bad values can
                    ' be seen, and nothing more is written.
                    MsgBox(mQuery & " - " & mErrMessage)
                    Exit Sub
                End If
            End If

            If Len(Trim(mErrMessage)) <= 0 Then
                mQuery = "Update glmast Set "
                mQuery = mQuery & "vochdate='" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
                ' Apostrophes are removed from name, phone and ID number instead of being doubled
                ' through SqlText as other text fields are.
                mQuery = mQuery & "prtyname='" & Trim(Replace(prtyname.Text, "'", "")) & "',"
                mQuery = mQuery & "telno='" & Trim(Replace(telno.Text, "'", "")) & "',"
                mQuery = mQuery & "cnicno='" & Trim(Replace(cnicno.Text, "'", "")) & "',"
                ' The header carries the same fixed account code used below for the cash receipt,
                ' cash return and balance ledger lines.
                mQuery = mQuery & "corrcode='0302020001',"
                mQuery = mQuery & "vochtime='" & SqlText(vochtime.Text) & "',"
                mQuery = mQuery & "slsrefno='" & SqlText(vochno.Text) & "',"
                mQuery = mQuery & "refdate='" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
                mQuery = mQuery & "discpct=" & Val(discpct.Text) & ",tdiscamnt=" & Val(tdiscamnt.Text) & ","
                mQuery = mQuery & "staxpct=0,tstaxamnt=0,"
                mQuery = mQuery & "tamount=" & Val(tamount.Text) & ",tnetamnt=" & Val(tnetamnt.Text) & ","
                mQuery = mQuery & "cashrec=" & Val(cashrec.Text) & ","
                mQuery = mQuery & "cashret=" & Val(cashret.Text) & ","
                mQuery = mQuery & "cardrec=" & Val(cardrec.Text) & ","
                mQuery = mQuery & "netbal=" & Val(netbal.Text) & ","
                ' Clears any earlier cancellation, so saving a cancelled invoice makes it live
                ' again.
                mQuery = mQuery & "iscancel=0,cancuser='',cancdate=null,"
                mQuery = mQuery & "updtuser='" & SqlText(sUserId) & "',"
                mQuery = mQuery & "updtdate='" & Format(Now, "yyyy/MM/dd HH:mm") & "' "
                ' The header row is found by voucher type and number only.
                mQuery = mQuery & "where vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) = 0 Then
                Else
                    misErrors = misErrors + 1
                    MsgBox(mErrMessage)
                    Exit Sub
                End If
            End If

            If Len(Trim(mErrMessage)) <= 0 Then
                mQuery = "update ictran set iscancel=1 Where vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) = 0 Then
                Else
                    misErrors = misErrors + 1
                    MsgBox(mErrMessage)
                    Exit Sub
                End If
            End If

            If Len(Trim(mErrMessage)) <= 0 Then
                ' Must run after the marking and before the delete, because it finds the affected
                ' items through the rows with iscancel=1. Its stock sum leaves those rows out, so
                ' items dropped from the invoice get their quantity back. A failure here skips
                ' every later step that is guarded by mErrMessage.
                mErrMessage = RecalcCancelledStock()
            End If

            If Len(Trim(mErrMessage)) <= 0 Then
                mtranno = 0
                For cntRow = 0 To DataGridView1.Rows.Count - 1

                    ' Rows with no item code or a zero quantity are skipped and get no tranno.
                    ' Len(Trim(Nothing)) is 0, so empty new-row cells are skipped too. This also
                    ' guarantees qty is nonzero for the cost rate division below.
                    If Len(Trim(DataGridView1.Rows(cntRow).Cells("itemcodefmt").Value)) <> 0 And Val(DataGridView1.Rows(cntRow).Cells("qty").Value) <> 0 Then
                        mtranno = mtranno + 1
                        '------------------------------------------------------------------------------
                        mQuery = "vochtype='" & SqlText(Trim(vochtype.Text)) & "' "
                        mQuery = mQuery & "and vochno='" & SqlText(Trim(vochno.Text)) & "' "
                        mQuery = mQuery & "and tranno=" & mtranno & " "
                        '------------------------------------------------------------------------------
                        If check_tranexist(dsnCompType, dsnCompStr, "ictran", mQuery) = False Then

                            ' A skeleton row is inserted only when this line number does not exist
                            ' yet. The update that follows fills every column and resets iscancel
                            ' to 0 in both cases.
                            mQuery = "Insert Into ictran(vochtype,vochno,vochdate,tranno,iscancel) "
                            mQuery = mQuery + "Values('" & SqlText(vochtype.Text) & "','" & SqlText(vochno.Text) & "',"
                            mQuery = mQuery + "'" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
                            mQuery = mQuery & mtranno & ","
                            mQuery = mQuery + "0)"
                            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                            If Len(Trim(mErrMessage)) = 0 Then
                            Else
                                misErrors = misErrors + 1
                                MsgBox(mErrMessage)
                                Exit Sub
                            End If

                        End If

                        '‘update item details
                        mQuery = "update ictran set "
                        mQuery = mQuery & "vochdate='" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
                        mQuery = mQuery & "slsrefno='" & SqlText(vochno.Text) & "',"
                        ' itemcode is the numeric value of the leading digits of the formatted
                        ' code; the full text goes into itemcodefmt.
                        mQuery = mQuery & "itemcode=" & Val(DataGridView1.Rows(cntRow).Cells("itemcodefmt").Value) & ","
                        mQuery = mQuery + "itemcodefmt='" & SqlText(DataGridView1.Rows(cntRow).Cells("itemcodefmt").Value) & "',"
                        mQuery = mQuery & "qty=" & Val(DataGridView1.Rows(cntRow).Cells("qty").Value) & ","
                        ' Sold, balance and credit quantities all equal the grid quantity, and the
                        ' returned quantity starts at zero.
                        mQuery = mQuery & "slsqty=" & Val(DataGridView1.Rows(cntRow).Cells("qty").Value) & ","
                        mQuery = mQuery & "srtqty=0,"
                        mQuery = mQuery & "balqty=" & Val(DataGridView1.Rows(cntRow).Cells("qty").Value) & ","
                        mQuery = mQuery & "rate=" & Val(DataGridView1.Rows(cntRow).Cells("RATE").Value) & ","
                        mQuery = mQuery & "amount=" & Val(DataGridView1.Rows(cntRow).Cells("AMOUNT").Value) & ","
                        mQuery = mQuery & "discpct=0,"
                        mQuery = mQuery & "discamnt=0,"
                        mQuery = mQuery & "staxpct=0,"
                        mQuery = mQuery & "staxamnt=0,"
                        '‘change made on 31-08-2019
                        mQuery = mQuery & "netamnt=" & Val(DataGridView1.Rows(cntRow).Cells("AMOUNT").Value) & ","
                        mQuery = mQuery & "commpct=0,"
                        mQuery = mQuery & "commamnt=0,"
                        mQuery = mQuery & "vochtypeno=22,"
                        mQuery = mQuery & "drcrtype='C',"
                        ' A sale is recorded on the credit side. drcrsign -1 makes this line count
                        ' negatively in the stock and cost sums, and crqty and cramount carry the
                        ' positive figures.
                        mQuery = mQuery & "drcrsign=-1,"
                        mQuery = mQuery & "drqty=0,"
                        mQuery = mQuery & "crqty=" & Val(DataGridView1.Rows(cntRow).Cells("qty").Value) & ","
                        mQuery = mQuery & "dramount=0,"
                        mQuery = mQuery & "cramount=" & Val(DataGridView1.Rows(cntRow).Cells("AMOUNT").Value) & ","
                        mQuery = mQuery & "stcktran=1,"
                        mQuery = mQuery & "calccost=1,"
                        ' Cost quantity and cost amount are stored negated, and the cost rate is
                        ' amount divided by quantity. Example: qty 3 and amount 100 give costqty
                        ' -3, costrate 33.3333 and costamnt -100.
                        mQuery = mQuery & "costqty=" & Val(DataGridView1.Rows(cntRow).Cells("qty").Value) * -1 & ","
                        mQuery = mQuery & "costrate=" & Round(CommModule.calcDiv(Val(DataGridView1.Rows(cntRow).Cells("AMOUNT").Value), Val(DataGridView1.Rows(cntRow).Cells("qty").Value)), 4) & ","
                        mQuery = mQuery & "costamnt=" & Val(DataGridView1.Rows(cntRow).Cells("AMOUNT").Value) * -1 & ","
                        mQuery = mQuery + "iscancel=0 "
                        mQuery = mQuery + "where vochtype='" & SqlText(Trim(vochtype.Text)) & "' "
                        mQuery = mQuery + "and vochno='" & SqlText(Trim(vochno.Text)) & "' "
                        mQuery = mQuery + "and tranno=" & mtranno & " "

                        mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                        If Len(Trim(mErrMessage)) = 0 Then
                        Else
                            misErrors = misErrors + 1
                            MsgBox(mErrMessage)
                            Exit Sub
                        End If

                        '--------------------------------------------------------------
                        '‘update ave cost
                        mQuery = "update icitems set costrate="
                        ' Average cost is the signed net amount divided by the signed quantity
                        ' over purchase-type rows (PUR, PRT, OP). Example: a purchase of 10 worth
                        ' 500 and a PRT of 2 worth 100 with sign -1 give (500-100)/(10-2) = 50.
                        mQuery = mQuery & "(select sum(isnull(a.netamnt,0)*a.drcrsign) / sum(isnull(a.qty,0)*a.drcrsign) "
                        mQuery = mQuery & "from ictran a "
                        mQuery = mQuery & "where a.itemcodefmt = ICItems.itemcodefmt "
                        mQuery = mQuery & "and a.vochtype in('PUR','PRT','OP','PUR') "
                        ' When either signed total is zero the subquery returns no row, so the
                        ' item's costrate is set to NULL rather than causing a divide-by-zero
                        ' error.
                        mQuery = mQuery & "having sum(isnull(a.netamnt, 0) * a.drcrsign) <> 0 And sum(isnull(a.qty, 0) * a.drcrsign) <> 0 "
                        mQuery = mQuery & ") where itemcodefmt='" & SqlText(DataGridView1.Rows(cntRow).Cells("itemcodefmt").Value) & "' "
                        mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                        ' In this single-line If, all three statements after Then run only when
                        ' the update returned an error.
                        If Len(Trim(mErrMessage)) > 0 Then misErrors = misErrors + 1 : MsgBox(mErrMessage) : Exit Sub

                        '‘update stock position
                        mQuery = "update icitems set stockpos="
                        ' Stock is the signed quantity total over all live stock-moving lines of
                        ' the item, recomputed from scratch after each line.
                        mQuery = mQuery & "(select sum(isnull(a.qty,0)*a.drcrsign) "
                        ' The correlated ICItems reference ties each sum to the item row being
                        ' updated, and the outer where limits the update to this grid row's item.
                        mQuery = mQuery & "from ictran a "
                        mQuery = mQuery & "where a.itemcodefmt = ICItems.itemcodefmt and a.stcktran>=1 and (a.iscancel is null or a.iscancel<=0) "
                        mQuery = mQuery & ") where itemcodefmt='" & SqlText(DataGridView1.Rows(cntRow).Cells("itemcodefmt").Value) & "' "
                        mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                        If Len(Trim(mErrMessage)) > 0 Then misErrors = misErrors + 1 : MsgBox(mErrMessage) : Exit Sub

                    End If

                Next
            End If
            '‘remove balance row if any
            If Len(Trim(mErrMessage)) <= 0 Then
                ' Removes the old item lines that the loop did not reuse, meaning those still
                ' marked cancelled.
                mQuery = "Delete From ICTRAN Where iscancel=1 and vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) = 0 Then
                Else
                    misErrors = misErrors + 1
                    MsgBox(mErrMessage)
                    Exit Sub
                End If
            End If

            ' update net amount
            If Len(Trim(mErrMessage)) <= 0 Then
                ' At this point every line's discamnt is still zero from the loop, so netamnt
                ' equals amount. That is the figure the sales ledger lines below take.
                mQuery = "update ictran set netamnt=(isnull(amount,0)-isnull(discamnt,0))+isnull(staxamnt,0) "
                mQuery = mQuery & "Where vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) = 0 Then
                Else
                    misErrors = misErrors + 1
                    MsgBox(mErrMessage)
                    Exit Sub
                End If
            End If

            '‘update is cancel in gl tran
            If Len(Trim(mErrMessage)) <= 0 Then
                ' The ledger lines are marked cancelled, just like the item lines. Every ledger
                ' line below is a fresh insert with iscancel=0, so every older ledger row of this
                ' voucher is deleted further down.
                mQuery = "update gltran set iscancel=1 Where vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) = 0 Then
                Else
                    misErrors = misErrors + 1
                    MsgBox(mErrMessage)
                    Exit Sub
                End If
            End If
            '------------------------------------------------------------------------------
            '-----------------This is being entered in gltran table - 03/01/2006---------

            mtranno = 0
            ' Payment and discount lines are numbered 1 upward in the order they occur. Example:
            ' cash 500, no return, card 200 and discount 50 give tranno 1 (cash), 2 (card) and 3
            ' (discount).
            If Len(Trim(mErrMessage)) <= 0 And Val(cashrec.Text) <> 0 Then
                mtranno = mtranno + 1
                mQuery = "Insert Into gltran(vochtype,vochno,vochdate,tranno,"
                mQuery = mQuery + "acctcode,refno,remarks,amount,drcrtype,iscancel) "
                mQuery = mQuery + "Values('" & SqlText(vochtype.Text) & "','" & SqlText(vochno.Text) & "',"
                mQuery = mQuery + "'" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
                mQuery = mQuery & mtranno & ","
                mQuery = mQuery + "'0302020001',"
                ' refno is the voucher type and number joined with no separator, the same form the
                ' sales lines build in SQL.
                mQuery = mQuery + "'" & SqlText(vochtype.Text) & SqlText(vochno.Text) & "','TO RECORD CASH RECEIPTS',"
                mQuery = mQuery & Val(cashrec.Text) & ","
                mQuery = mQuery + "'D',"
                mQuery = mQuery + "0)"
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) = 0 Then
                Else
                    misErrors = misErrors + 1
                    MsgBox(mErrMessage)
                    Exit Sub
                End If
            End If

            ' Cash returned is posted as a credit to the same account the cash receipt debits, so
            ' the two net to the cash actually kept.
            If Len(Trim(mErrMessage)) <= 0 And Val(cashret.Text) <> 0 Then
                mtranno = mtranno + 1
                mQuery = "Insert Into gltran(vochtype,vochno,vochdate,tranno,"
                mQuery = mQuery + "acctcode,refno,remarks,amount,drcrtype,iscancel) "
                mQuery = mQuery + "Values('" & SqlText(vochtype.Text) & "','" & SqlText(vochno.Text) & "',"
                mQuery = mQuery + "'" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
                mQuery = mQuery & mtranno & ","
                mQuery = mQuery + "'0302020001',"
                mQuery = mQuery + "'" & SqlText(vochtype.Text) & SqlText(vochno.Text) & "','TO RECORD CASH RETURNED',"
                mQuery = mQuery & Val(cashret.Text) & ","
                mQuery = mQuery + "'C',"
                mQuery = mQuery + "0)"
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) = 0 Then
                Else
                    misErrors = misErrors + 1
                    MsgBox(mErrMessage)
                    Exit Sub
                End If
            End If

            ' Card collections are debited to their own account, separate from cash.
            If Len(Trim(mErrMessage)) <= 0 And Val(cardrec.Text) <> 0 Then
                mtranno = mtranno + 1
                mQuery = "Insert Into gltran(vochtype,vochno,vochdate,tranno,"
                mQuery = mQuery + "acctcode,refno,remarks,amount,drcrtype,iscancel) "
                mQuery = mQuery + "Values('" & SqlText(vochtype.Text) & "','" & SqlText(vochno.Text) & "',"
                mQuery = mQuery + "'" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
                mQuery = mQuery & mtranno & ","
                mQuery = mQuery + "'0302050002',"
                mQuery = mQuery + "'" & SqlText(vochtype.Text) & SqlText(vochno.Text) & "','TO RECORD COLLECTION AGAINST CREDIT CARD',"
                mQuery = mQuery & Val(cardrec.Text) & ","
                mQuery = mQuery + "'D',"
                mQuery = mQuery + "0)"
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) = 0 Then
                Else
                    misErrors = misErrors + 1
                    MsgBox(mErrMessage)
                    Exit Sub
                End If
            End If

            ' A positive balance was rejected earlier, so this runs only for a negative netbal. It
            ' is posted as a debit carrying that negative amount.
            If Len(Trim(mErrMessage)) <= 0 And Val(netbal.Text) <> 0 Then
                mtranno = mtranno + 1
                mQuery = "Insert Into gltran(vochtype,vochno,vochdate,tranno,"
                mQuery = mQuery + "acctcode,refno,remarks,amount,drcrtype,iscancel) "
                mQuery = mQuery + "Values('" & SqlText(vochtype.Text) & "','" & SqlText(vochno.Text) & "',"
                mQuery = mQuery + "'" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
                mQuery = mQuery & mtranno & ","
                '//change on 08-11-2004
                mQuery = mQuery + "'0302020001',"
                mQuery = mQuery + "'" & SqlText(vochtype.Text) & SqlText(vochno.Text) & "','TO RECORD BALANCE DUES',"
                mQuery = mQuery & Val(netbal.Text) & ","
                mQuery = mQuery + "'D',"
                mQuery = mQuery + "0)"
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) = 0 Then
                Else
                    misErrors = misErrors + 1
                    MsgBox(mErrMessage)
                    Exit Sub
                End If
            End If

            '•Sales Discount amount---------------
            '#1609280037
            If Len(Trim(mErrMessage)) <= 0 And Val(tdiscamnt.Text) <> 0 Then
                ' The discount is debited here as one total. The sales credits below use the
                ' undiscounted line amounts, so together they account for the gross sale.
                mtranno = mtranno + 1
                mQuery = "Insert Into gltran(vochtype,vochno,vochdate,tranno,"
                mQuery = mQuery + "acctcode,refno,remarks,amount,drcrtype,iscancel) "
                mQuery = mQuery + "Values('" & SqlText(vochtype.Text) & "','" & SqlText(vochno.Text) & "',"
                mQuery = mQuery + "'" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
                mQuery = mQuery & mtranno & ","
                mQuery = mQuery + "'0401010001',"
                mQuery = mQuery + "'" & SqlText(vochtype.Text) & SqlText(vochno.Text) & "','SALES DISCOUNT',"
                mQuery = mQuery & Val(tdiscamnt.Text) & ","
                mQuery = mQuery + "'D',"
                mQuery = mQuery + "0)"
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) = 0 Then
                Else
                    misErrors = misErrors + 1
                    MsgBox(mErrMessage)
                    Exit Sub
                End If
            End If

            'CURRENT ASSETS -----------------------
            mtranno = 1000 'start trans serial from 1000 to avoid conflict with above records
            If Len(Trim(mErrMessage)) <= 0 Then
                mtranno = mtranno + 1
                mQuery = "Insert Into gltran(vochtype,vochno,vochdate,tranno,"
                mQuery = mQuery + "acctcode,refno,remarks,amount,drcrtype,iscancel) "
                mQuery = mQuery + "select b.vochtype,b.vochno,b.vochdate," & mtranno - 1 & "+b.tranno,"
                ' Each live item line is credited to the sales code of its item's control record
                ' (icitems.ctrlcode matched to icitemctrl). Because of the left joins, a line
                ' whose item or control row is missing is still posted, with a NULL acctcode.
                mQuery = mQuery + "d.salecode,b.vochtype+b.vochno,'TO RECORD SALES '+b.itemcodefmt+' - '+c.itemdesc,"
                mQuery = mQuery + "(isnull(b.netamnt,0)),'C',0 "
                mQuery = mQuery + "From ictran b "
                mQuery = mQuery + "left join icitems c on (c.iscancel is null or c.iscancel<=0) "
                mQuery = mQuery + "and c.itemcodefmt=b.itemcodefmt "
                mQuery = mQuery + "left join icitemctrl d on (d.iscancel is null or d.iscancel<=0) "
                mQuery = mQuery + "and d.ctrlcode=c.ctrlcode "
                mQuery = mQuery + "where (b.iscancel is null or b.iscancel<=0) "
                mQuery = mQuery + "and b.vochtype='" & SqlText(vochtype.Text) & "' "
                mQuery = mQuery + "and b.vochno='" & SqlText(vochno.Text) & "' "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) = 0 Then
                Else
                    misErrors = misErrors + 1
                    MsgBox(mErrMessage)
                    Exit Sub
                End If
            End If

            '--------------------------------
            '•Remove balance row----------------------
            If Len(Trim(mErrMessage)) <= 0 Then
                ' Deletes the ledger rows that were marked before the rebuild, leaving only the
                ' lines just inserted.
                mQuery = "Delete From gltran Where iscancel=1 and vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) = 0 Then
                Else
                    misErrors = misErrors + 1
                    MsgBox(mErrMessage)
                    Exit Sub
                End If
            End If

            ' The invoice discount is spread in proportion to line amounts. Example: discount 50
            ' on a total of 1000 gives a ratio of 0.05, so lines of 600 and 400 get 30 and 20. The
            ' ratio is computed in VB and placed in the SQL as a literal.
            If Val(tdiscamnt.Text) <> 0 Then
                mQuery = "update ictran set discpct=" & Val(discpct.Text) & ",discamnt=round(" & CommModule.calcDiv(Val(tdiscamnt.Text), Val(tamount.Text)) & "*isnull(amount,0),4) "
                mQuery = mQuery & "Where vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) = 0 Then
                Else
                    misErrors = misErrors + 1
                    MsgBox(mErrMessage)
                    Exit Sub
                End If
            Else
                ' With no invoice discount, any line discount left from an earlier save is
                ' cleared.
                mQuery = "update ictran set discpct=0,discamnt=0 Where vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) = 0 Then
                Else
                    misErrors = misErrors + 1
                    MsgBox(mErrMessage)
                    Exit Sub
                End If
            End If

            ' Unlike the other steps, a failure here does not exit. The message stays in
            ' mErrMessage, skips the net amount update, and reaches the failure branch below.
            mQuery = "update ictran set staxpct=0,staxamnt=0 Where vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) = 0 Then
            Else
                misErrors = misErrors + 1
                MsgBox(mErrMessage)
            End If

            ' update net amount
            If Len(Trim(mErrMessage)) <= 0 Then
                ' Recomputes net amounts now that the discounts are on the lines; for the 600 line
                ' above, netamnt becomes 570.
                mQuery = "update ictran set netamnt=(isnull(amount,0)-isnull(discamnt,0))+isnull(staxamnt,0) "
                mQuery = mQuery & "Where vochtype='" & SqlText(vochtype.Text) & "' and vochno='" & SqlText(vochno.Text) & "' "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) = 0 Then
                Else
                    misErrors = misErrors + 1
                    MsgBox(mErrMessage)
                    Exit Sub
                End If
            End If

            ' A failure that did not exit earlier ends here. The message is shown in txtMessage
            ' and in a box, and the form keeps its data so the save can be tried again.
            If Len(Trim(mErrMessage)) > 0 Then
                misErrors = misErrors + 1
                txtMessage.Text = mErrMessage
                MsgBox("Saving Failed ...... " & Trim(mErrMessage))
            Else

                ' Printing is offered only after every write has succeeded.
                result = MsgBox("Invoice Generated, Print it ?", MsgBoxStyle.YesNo, "Question")
                If result = vbYes Then

                    Call RefrPrntInv(1)

                End If

                ' The invoice date is kept in mCurrDate before the form is reset.
                mCurrDate = vochdate.Value

                ' Edit state is cleared before RefrForm and ActiForm run, so the form reloads out
                ' of edit mode.
                AddMode = vbEmpty
                CurRec = vbNull

                Call RefrForm()
                Call ActiForm()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Recomputes the stock of the items of this invoice's lines that are marked cancelled, as the
    ''' total of their live stock-moving lines.
    ''' </summary>
    Private Function RecalcCancelledStock() As String
        ' Returns exec_sql's message, which callers treat as success when empty. The voucher type
        ' and number are passed as the values for @p0 and @p1. Example: an item whose only line on
        ' this invoice was dropped gets as stock the signed total of its other live stock lines.
        Return exec_sql(dsnCompType, dsnCompStr, "update icitems set stockpos=(select sum(isnull(a.qty,0)*a.drcrsign) from ictran a " &
            "where a.itemcodefmt = ICItems.itemcodefmt and a.stcktran>=1 and (a.iscancel is null or a.iscancel<=0)) " &
            "where itemcodefmt in (select itemcodefmt from ictran where iscancel=1 and vochtype=@p0 and vochno=@p1)", vochtype.Text, vochno.Text)
    End Function

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal; for example, 5'
    ''' cable becomes 5'' cable. Convert.ToString turns Nothing and DBNull into an empty string, so
    ''' grid cells can be passed directly.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function

End Class
