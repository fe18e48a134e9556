' Prints the open voucher as an invoice and adds item lines to the entry grid. RefrPrntInv reads
' the voucher's header and lines in one query, binds them to the POSPrPOSInv Crystal report, fills
' its parameters from the payment boxes, and then either previews or prints the report. An item
' line can come from a double-click in the item lookup grid (DataGridView2) or from a code typed
' into the itemcode box. Either way it is appended to DataGridView1 with the next serial number,
' and RefrTotal then recomputes the totals. Most edit handlers first check AddMode, so the form
' only recalculates while it is in add mode.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Partial Public Class POSUpdtSLSBAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one flat row per voucher line, with the company details and the header fields
    ''' repeated on each row as constant columns, which is the shape the report's data source
    ''' expects. When destout is 1 the viewer opens as a dialog; any other value prints directly
    ''' without showing it.
    ''' </summary>
    Private Sub RefrPrntInv(ByVal destout As Integer)
        TabControl1.SelectedTab = TabPage1
        Cursor = Cursors.AppStarting
        mQuery = "select '" & SqlText(sCompName) & "' as distname,"
        mQuery = mQuery & "'" & SqlText(sCompaddr) & "' as distaddr,'" & SqlText(sCompSRBNo) & "' as disttel,"
        mQuery = mQuery & "'' as url,'" & SqlText(sCompemailid) & "' as emailid,"
        mQuery = mQuery & "'" & SqlText(sCompgstno) & "' as sregno,'" & SqlText(sCompntnno) & "' as ntnno,"
        mQuery = mQuery & "a.vochtype,a.staxinvno,a.vochno,a.vochdate,a.refno,a.refdate,"
        mQuery = mQuery & "a.prtyname as PrtyName,a.telno as PrtyTel,a.cnicno as PrtyCNIC,"
        mQuery = mQuery & "a.footer1,a.footer2,a.footer3,a.footer4,a.footer5,"
        mQuery = mQuery & "b.tranno,b.itemcodefmt as itemcode,d.itemdesc,d.packsize,d.pkngunit,"
        mQuery = mQuery & "b.qty,b.rate,b.amount,b.discpct,b.discamnt,b.staxpct,b.staxamnt,b.netamnt,"
        ' isnull gives 0 when the voucher has no cart amount, so the report never receives a null
        ' there.
        mQuery = mQuery & "a.cartcode,e.acctdesc as cartdesc,isnull(a.cartamnt,0) as cartamnt,"
        mQuery = mQuery & "a.discpct as tdiscpct,a.tdiscamnt,a.staxpct as tstaxpct,a.tstaxamnt,a.tamount,a.tnetamnt "
        mQuery = mQuery & "from ((((glmast a "
        ' Left joins keep the header row even when the voucher has no lines. In that case
        ' b.iscancel is null, the where clause treats it as 0, and one row with empty line columns
        ' is returned.
        mQuery = mQuery & "left join ictran b on b.vochtype=a.vochtype and b.vochno=a.vochno) "
        mQuery = mQuery & "left join glaccts c on c.acctcode=a.corrcode) "
        mQuery = mQuery & "left join icitems d on d.itemcodefmt=b.itemcodefmt) "
        mQuery = mQuery & "left join glaccts e on e.acctcode=a.cartcode) "
        ' Cancelled headers and cancelled lines are both excluded, and a null cancel flag counts
        ' as not cancelled.
        mQuery = mQuery & "where isnull(a.iscancel,0)<=0 and isnull(b.iscancel,0)<=0 "
        mQuery = mQuery & "and a.vochtype='" & SqlText(vochtype.Text) & "' "
        mQuery = mQuery & "and a.vochno='" & SqlText(vochno.Text) & "' "

        Dim RptTable As DataTable
        RptTable = getdata(dsnCompType, dsnCompStr, mQuery)
        ' The cursor is reset before the message so the busy cursor does not stay up during an
        ' empty result.
        If RptTable.Rows.Count <= 0 Then
            Cursor = Cursors.Default
            MsgBox("Data not exist for selected criteria")
            Exit Sub
        End If
        Cursor = Cursors.Default

        Dim crRpt As New POSPrPOSInv
        crRpt.SetDataSource(RptTable)

        ' Parameters are set by index, so the order must match ParameterFields in POSPrPOSInv:
        ' cashrec, cashret, cashamnt, cardrec, netbal, custname, telno. Val yields 0 for blank or
        ' non-numeric text.
        crRpt.SetParameterValue(0, Val(cashrec.Text))
        crRpt.SetParameterValue(1, Val(cashret.Text))
        ' cashamnt is the sum of card received, cash received and cash returned; for example, card
        ' 500, cash 1000 and return 200 give 1700.
        crRpt.SetParameterValue(2, Val(cardrec.Text) + Val(cashrec.Text) + Val(cashret.Text))
        crRpt.SetParameterValue(3, Val(cardrec.Text))
        crRpt.SetParameterValue(4, Val(netbal.Text))
        crRpt.SetParameterValue(5, Trim(prtyname.Text))
        crRpt.SetParameterValue(6, Trim(telno.Text))
        Cursor = Cursors.Default
        Dim mReport As New ShowReport
        With mReport
            .CrystalReportViewer1.ReportSource = crRpt
            If destout = 1 Then
                .ShowDialog()
            Else
                .CrystalReportViewer1.PrintReport()
            End If
        End With
        ' Both objects are released only after ShowDialog closes or PrintReport returns.
        mReport.Dispose()
        crRpt.Dispose()
    End Sub


    Private Sub DataGridView2_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        ' vbNull equals 1, so the handler leaves unless AddMode is 1 or more.
        If AddMode < vbNull Then Exit Sub
        If DataGridView2.Rows.Count > 0 And e.RowIndex >= 0 Then
            Dim sno As Integer = 0
            Dim mItemCode As String = ""
            Dim mDescription As String = ""
            Dim mUnit As String = ""
            Dim mQty As Double = 0.0
            Dim mRate As Double = 0.0
            Dim mAmount As Double = 0.0
            ' Quantity is always 1 here, so the amount equals the rate rounded to 2 decimals; a
            ' rate of 120 gives an amount of 120.
            mQty = 1
            If IsDBNull(DataGridView2.Rows(e.RowIndex).Cells("itemcodefmt").Value) Then
            Else
                mItemCode = DataGridView2.Rows(e.RowIndex).Cells("itemcodefmt").Value
            End If
            If IsDBNull(DataGridView2.Rows(e.RowIndex).Cells("description").Value) Then
            Else
                mDescription = DataGridView2.Rows(e.RowIndex).Cells("description").Value
            End If
            If IsDBNull(DataGridView2.Rows(e.RowIndex).Cells("unit").Value) Then
            Else
                mUnit = DataGridView2.Rows(e.RowIndex).Cells("unit").Value
            End If
            If IsDBNull(DataGridView2.Rows(e.RowIndex).Cells("rate").Value) Then
            Else
                mRate = Val(DataGridView2.Rows(e.RowIndex).Cells("rate").Value)
            End If
            mAmount = mQty * mRate
            mAmount = Math.Round(mAmount, 2)

            ' The loop keeps the serial of the last row whose first cell is not DBNull, not the
            ' largest serial. After rows 1, 2 and 3 the new row gets 4, and an empty grid starts
            ' at 1.
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                If IsDBNull(DataGridView1.Rows(i).Cells(0).Value) Then
                Else
                    sno = Val(DataGridView1.Rows(i).Cells(0).Value)
                End If
            Next

            sno = sno + 1
            ' The values are converted to strings, and their positions must follow DataGridView1's
            ' column order: serial, item code, a blank third column, description, unit, quantity,
            ' rate and amount.
            Dim row() As String = {sno, mItemCode, "", mDescription, mUnit, mQty,
                                   mRate, mAmount}
            DataGridView1.Rows.Add(row)
            RefrTotal()
        End If
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub cmdInvcsPict_Click(sender As Object, e As EventArgs) Handles cmdInvcsPict.Click
        RefrPrntInv(1)
    End Sub

    Private Sub Label27_Click(sender As Object, e As EventArgs) Handles Label27.Click

    End Sub

    Private Sub finditemdesc_TextChanged(sender As Object, e As EventArgs) Handles finditemdesc.TextChanged
        ' The item list is re-filtered on every keystroke in the search box.
        Call ShowItems()
    End Sub

    ''' <summary>
    ''' The cash, discount and card boxes all use the same AddMode guard before recomputing totals.
    ''' </summary>
    Private Sub cashrec_TextChanged(sender As Object, e As EventArgs) Handles cashrec.TextChanged
        If AddMode < vbNull Then Exit Sub
        RefrTotal()
    End Sub

    Private Sub discpct_TextChanged(sender As Object, e As EventArgs) Handles discpct.TextChanged
        If AddMode < vbNull Then Exit Sub
        RefrTotal()
    End Sub

    Private Sub cardrec_TextChanged(sender As Object, e As EventArgs) Handles cardrec.TextChanged
        If AddMode < vbNull Then Exit Sub
        RefrTotal()
    End Sub

    Private Sub cashamnt_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub netcoll_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub DataGridView2_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick
    End Sub

    ''' <summary>
    ''' Looks up the typed code among items that are not cancelled and have ctrldetl equal to 2. The
    ''' text goes through Val, so non-numeric input searches for code 0. A match adds a line in the
    ''' same layout as the grid double-click does.
    ''' </summary>
    Private Sub itemcode_LostFocus(sender As Object, e As EventArgs) Handles itemcode.LostFocus
        Dim sno As Integer = 0
        Dim mItemCode As String = ""
        Dim mDescription As String = ""
        Dim mUnit As String = ""
        Dim mQty As Double = 0.0
        Dim mRate As Double = 0.0
        Dim mAmount As Double = 0.0
        mQty = 1
        Dim mtable As DataTable
        If Len(Trim(itemcode.Text)) <= 0 Then Exit Sub
        mQuery = "select itemcodefmt,ItemDesc as Description,PkngUnit as Unit,SalePrice as Rate,StockPos from icitems where (iscancel is null or iscancel<=0) and ctrldetl=2 "
        mQuery = mQuery & "and itemcode=" & Val(itemcode.Text) & " "
        mQuery = mQuery & "order by itemdesc "

        mtable = getdata(dsnCompType, dsnCompStr, mQuery)
        ' When there is no match, the box is cleared and focus returns to it, so the code can be
        ' retyped.
        If mtable.Rows.Count <= 0 Then itemcode.Text = "" : itemcode.Focus() : Exit Sub
        ' Only the first row is used; if several items share the code, the one first by
        ' description wins.
        If IsDBNull(mtable.Rows(0)("itemcodefmt")) Then
        Else
            mItemCode = mtable.Rows(0)("itemcodefmt")
        End If
        If IsDBNull(mtable.Rows(0)("description")) Then
        Else
            mDescription = mtable.Rows(0)("description")
        End If
        If IsDBNull(mtable.Rows(0)("unit")) Then
        Else
            mUnit = mtable.Rows(0)("unit")
        End If
        If IsDBNull(mtable.Rows(0)("rate")) Then
        Else
            mRate = Val(mtable.Rows(0)("rate"))
        End If
        mAmount = mQty * mRate
        mAmount = Math.Round(mAmount, 2)
        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            If IsDBNull(DataGridView1.Rows(i).Cells(0).Value) Then
            Else
                sno = Val(DataGridView1.Rows(i).Cells(0).Value)
            End If
        Next
        sno = sno + 1
        Dim row() As String = {sno,
                               mItemCode, "", mDescription, mUnit, mQty,
                               mRate, mAmount}
        DataGridView1.Rows.Add(row)
        RefrTotal()

        ' The box is cleared and refocused after a successful add, so the next code can be entered
        ' straight away.
        itemcode.Text = "" : itemcode.Focus() : Exit Sub
    End Sub

    Private Sub itemcode_TextChanged(sender As Object, e As EventArgs) Handles itemcode.TextChanged

    End Sub

    Private Sub tamount_TextChanged(sender As Object, e As EventArgs) Handles tamount.TextChanged

    End Sub

    Private Sub tdiscamnt_TextChanged(sender As Object, e As EventArgs) Handles tdiscamnt.TextChanged
    End Sub

    Private Sub tnetamnt_TextChanged(sender As Object, e As EventArgs) Handles tnetamnt.TextChanged

    End Sub

    Private Sub gbalance_TextChanged(sender As Object, e As EventArgs) Handles gbalance.TextChanged

    End Sub

    Private Sub netbal_TextChanged(sender As Object, e As EventArgs) Handles netbal.TextChanged

    End Sub

End Class
