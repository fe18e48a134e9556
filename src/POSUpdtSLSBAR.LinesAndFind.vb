' Drives the item-line grid, voucher navigation and search tab of a sales voucher form backed by
' the glmast, ictran and icitems tables. The Prev and Next buttons and a double-click in the
' search grid share one pattern: they put a voucher number into vochno, set AddMode to Nothing and
' call InitReco. PopulateDataGridView rebuilds the grid's columns through SetupGridView and then
' loads the current voucher's non-cancelled lines. Grid edits, added rows and deleted rows all
' lead to RefrTotal, which recomputes the totals, discount, net amount and cash figures from the
' grid and the form's text boxes. Queries are built as strings in the shared mQuery and mFindQuery
' fields, with user text passed through SqlText, and run through getdata with the form's
' connection settings.
Imports System.Data.DataTable
Imports MySql.Data.MySqlClient
Imports MySql.Data.Types
Imports System.Math

Partial Public Class POSUpdtSLSBAR
    Inherits System.Windows.Forms.Form

    Private Sub cmdrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRev.Click
        ' CurRec and AddMode are cleared before InitReco, so it runs with no current record and no
        ' add mode for whatever is in vochno.
        CurRec = Nothing
        AddMode = Nothing
        InitReco()
    End Sub
    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        Dim mdtPrev As DataTable
        Dim mPrevSONo As String = ""

        TabControl1.SelectedTab = TabPage1

        ' Finds the nearest lower voucher number of the same type. The comparison is on the text
        ' of vochno, so order is by the database's string collation: for example, "100" sorts
        ' before "99".
        mQuery = "select max(vochno) as vochno From glmast Where vochtype='" & SqlText(vochtype.Text) & "' and vochno<'" & SqlText(vochno.Text) & "' "
        mdtPrev = getdata(dsnCompType, dsnCompStr, mQuery)
        ' MAX over no matching rows still returns one row holding NULL. In practice the "no
        ' previous voucher" case is caught by the empty-string check below, not by this row count.
        If mdtPrev.Rows.Count <= 0 Then Exit Sub
        mPrevSONo = IIf(IsDBNull(mdtPrev.Rows(0)("vochno")), "", mdtPrev.Rows(0)("vochno"))

        ' An empty result leaves vochno and the loaded voucher unchanged.
        If Len(Trim(mPrevSONo)) <> 0 Then
            vochno.Text = mPrevSONo
            AddMode = Nothing
            InitReco()
        End If
    End Sub
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim mdtNext As DataTable
        Dim mNextSONo As String = ""

        TabControl1.SelectedTab = TabPage1

        ' Mirror of cmdPrev: takes the smallest voucher number above the current one. The same
        ' string ordering applies, and so does the NULL-to-empty handling.
        mQuery = "select min(vochno) as vochno From glmast Where vochtype='" & SqlText(vochtype.Text) & "' and vochno>'" & SqlText(vochno.Text) & "' "
        mdtNext = getdata(dsnCompType, dsnCompStr, mQuery)
        If mdtNext.Rows.Count <= 0 Then Exit Sub
        mNextSONo = IIf(IsDBNull(mdtNext.Rows(0)("vochno")), "", mdtNext.Rows(0)("vochno"))

        If Len(Trim(mNextSONo)) <> 0 Then
            vochno.Text = mNextSONo
            AddMode = Nothing
            InitReco()
        End If
    End Sub
    Private Sub cmdext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub
    Private Sub POSUpdtSLSBAR_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        On Error GoTo 0
    End Sub

    Private Sub BAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BAdd.Click
        ' Errors in the row setup are swallowed, so a failure here leaves a partly filled row
        ' instead of an exception.
        On Error Resume Next

        With DataGridView1
            ' The serial number is the row count before the add plus one. For example, with 3 rows
            ' the new row gets 4. This number is not renumbered later when rows are deleted.
            .Rows.Add(New Object() {(Val(DataGridView1.Rows.Count.ToString) + 1)})
            ' Indexes follow the column order in SetupGridView: 1 is itemcodefmt, which gets "01",
            ' and 7 is amount, which gets 1.
            .Rows(.Rows.Count - 1).Cells(1).Value = "01"
            .Rows(.Rows.Count - 1).Cells(7).Value = 1
        End With

        On Error GoTo 0
        DataGridView1.Focus()
    End Sub
    Private Sub BDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDel.Click
        On Error Resume Next
        ' When there is no current row, the null reference is swallowed by On Error Resume Next.
        ' Totals are recomputed either way.
        If DataGridView1.CurrentRow.IsNewRow = False Then DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
        On Error GoTo 0
        RefrTotal()
    End Sub

    ''' <summary>
    ''' Column order matters: PopulateDataGridView fills rows positionally in this order, and BAdd
    ''' writes to cells 1 and 7 by index. Names must stay in step with the name lookups in
    ''' CellEndEdit, RefrTotal and the SQL column aliases.
    ''' </summary>
    Private Sub SetupGridView()
        Dim sno As New DataGridViewTextBoxColumn
        With sno
            .HeaderText = "#."
            .Name = "tranno"
            .DataPropertyName = "tranno"
            .Width = 35
            .ValueType = GetType(Double)
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        Dim itemcodefmt As DataGridViewTextBoxColumn
        itemcodefmt = New DataGridViewTextBoxColumn
        With itemcodefmt
            .HeaderText = "ItemCode"
            .Name = "itemcodefmt"
            .DataPropertyName = "itemcodefmt"
            .ValueType = GetType(String)
            .Width = 75
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        Dim h_itemcode As DataGridViewButtonColumn
        h_itemcode = New DataGridViewButtonColumn
        With h_itemcode
            .HeaderText = ">"
            .Text = ">"
            .Name = "h_itemcode"
            .DataPropertyName = "h_itemcode"
            .Width = 20
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Hidden button column kept in position 2. PopulateDataGridView supplies an empty
            ' string for it in every row.
            .Visible = False
        End With
        Dim itemdesc As DataGridViewTextBoxColumn
        itemdesc = New DataGridViewTextBoxColumn
        With itemdesc
            .HeaderText = "Description"
            .Name = "itemdesc"
            .DataPropertyName = "itemdesc"
            .ValueType = GetType(String)
            .Width = 125
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        Dim pkngunit As DataGridViewTextBoxColumn
        pkngunit = New DataGridViewTextBoxColumn
        With pkngunit
            .HeaderText = "Unit"
            .Name = "pkngunit"
            .DataPropertyName = "pkngunit"
            .ValueType = GetType(String)
            .Width = 50
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        ' Quantity is the only column left editable here. Its end-of-edit handler recomputes the
        ' line amount.
        Dim qty As DataGridViewNumericTextBoxColumn
        qty = New DataGridViewNumericTextBoxColumn
        With qty
            .HeaderText = "Quantity"
            .Name = "qty"
            .DataPropertyName = "qty"
            .AllowDecimal = True
            .Width = 50
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With
        Dim rate As DataGridViewNumericTextBoxColumn
        rate = New DataGridViewNumericTextBoxColumn
        With rate
            .HeaderText = "@Rate"
            .Name = "rate"
            .DataPropertyName = "rate"
            .AllowDecimal = True
            .Width = 65
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With
        Dim amount As DataGridViewNumericTextBoxColumn
        amount = New DataGridViewNumericTextBoxColumn
        With amount
            .HeaderText = "Amount"
            .Name = "amount"
            .DataPropertyName = "amount"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            ' Amount shows two decimals, matching the two-decimal rounding applied in CellEndEdit.
            .DefaultCellStyle.Format = "#,##0.00"
        End With

        With DataGridView1

            ' With user row-adding off, new lines come only from BAdd or PopulateDataGridView. The
            ' IsNewRow check in BDel therefore seldom matters.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            ' Clearing first lets this run on every load without stacking duplicate columns.
            .Columns.Clear()
            .Columns.Add(sno)
            .Columns.Add(itemcodefmt)
            .Columns.Add(h_itemcode)
            .Columns.Add(itemdesc)
            .Columns.Add(pkngunit)
            .Columns.Add(qty)
            .Columns.Add(rate)
            .Columns.Add(amount)

            .Refresh()
        End With

    End Sub
    Private Sub PopulateDataGridView()
        Dim ctr As Integer
        Dim mdt As DataTable

        ' Rows are cleared before the columns are rebuilt, so no old row survives into the new
        ' column layout.
        DataGridView1.Rows.Clear()

        Call SetupGridView()

        mQuery = "Select b.tranno,b.itemcodefmt,c.itemdesc,c.pkngunit,"
        mQuery += "b.qty,b.rate,b.amount,"
        ' The discount, tax and net columns are fetched but not placed in the grid.
        mQuery += "b.discpct,b.discamnt,b.staxpct,b.staxamnt,b.netamnt "
        mQuery += "From (ictran b "
        mQuery += "left join icitems c on c.itemcodefmt=b.itemcodefmt) "
        ' A NULL or non-positive iscancel counts as active. A line with iscancel of 1 or more is
        ' left out.
        mQuery += "where (b.iscancel is null or b.iscancel<=0) "
        mQuery += "and b.vochtype='" & SqlText(vochtype.Text) & "' and b.vochno='" & SqlText(vochno.Text) & "' "
        mQuery = mQuery & "order by b.tranno "

        mdt = getdata(dsnCompType, dsnCompStr, mQuery)

        For ctr = 0 To mdt.Rows.Count - 1
            ' Lines whose ictran item code is NULL are skipped entirely. The grid can therefore
            ' hold fewer rows than the query returned.
            If Not IsDBNull(mdt.Rows(ctr)("itemcodefmt")) Then
                ' Values go in as strings in grid column order. NULL text becomes a single space
                ' and NULL numbers become 0, so every cell receives a value.
                Dim row As String() = New String() {IIf(IsDBNull(mdt.Rows(ctr)("tranno")), 0, mdt.Rows(ctr)("tranno")), _
                                                    IIf(IsDBNull(mdt.Rows(ctr)("itemcodefmt")), " ", mdt.Rows(ctr)("itemcodefmt")), _
                                                    "", _
                                                    IIf(IsDBNull(mdt.Rows(ctr)("itemdesc")), " ", mdt.Rows(ctr)("itemdesc")), _
                                                    IIf(IsDBNull(mdt.Rows(ctr)("pkngunit")), " ", mdt.Rows(ctr)("pkngunit")), _
                                                    IIf(IsDBNull(mdt.Rows(ctr)("qty")), 0, mdt.Rows(ctr)("qty")), _
                                                    IIf(IsDBNull(mdt.Rows(ctr)("rate")), 0, mdt.Rows(ctr)("rate")), _
                                                    IIf(IsDBNull(mdt.Rows(ctr)("amount")), 0, mdt.Rows(ctr)("amount"))}
                DataGridView1.Rows.Add(row)
            End If
        Next

    End Sub
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        ' Handling this event stops the grid's default error dialog. Setting Cancel keeps a value
        ' that cannot convert to the column type from being committed.
        e.Cancel = True
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim mdt As DataTable
        ' Edits are processed only when AddMode is at least vbNull. Navigation sets AddMode to
        ' Nothing.
        If AddMode >= vbNull Then
            If Not DataGridView1.ReadOnly And DataGridView1.RowCount > 0 Then
                txtMessage.Text = " "
                With DataGridView1
                    If .Columns(e.ColumnIndex).Name.ToUpper = "ITEMCODEFMT" Then
                        ' Typing "?" as the code opens the HelpShow picker, and its choice
                        ' replaces the "?" before validation.
                        If DataGridView1.CurrentRow.Cells("itemcodefmt").Value = "?" Then DataGridView1.CurrentRow.Cells("itemcodefmt").Value = HelpShow("itemcodefmt", Me.Name, "", "itemcodefmt", "")

                        mQuery = "Select a.* "
                        mQuery += "from icitems a "
                        ' Only items that are neither cancelled nor inactive are accepted. Both
                        ' flags treat NULL or a value of 0 or less as off.
                        mQuery += "where (a.iscancel is null or a.iscancel<=0) "
                        mQuery += "and (a.inactive is null or a.inactive<=0) "
                        mQuery = mQuery & "and a.itemcodefmt='" & SqlText(DataGridView1.CurrentRow.Cells("itemcodefmt").Value) & "' "
                        mdt = getdata(dsnCompType, dsnCompStr, mQuery)

                        txtMessage.Text = " "
                        ' Description and unit are blanked before the result is checked, so a
                        ' failed lookup never leaves the previous item's details on the row.
                        DataGridView1.CurrentRow.Cells("itemdesc").Value = " "
                        DataGridView1.CurrentRow.Cells("pkngunit").Value = ""

                        If mdt.Rows.Count <= 0 Then
                            ' A blank code with no match clears the row silently; only non-blank
                            ' codes raise the message and beep.
                            If Len(Trim(DataGridView1.CurrentRow.Cells("itemcodefmt").Value)) > 0 Then
                                txtMessage.Text = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                        Else
                            If IsDBNull(mdt.Rows(0)("itemcodefmt")) Then
                                ' Here the error is also suppressed for the last grid row.
                                If Len(Trim(DataGridView1.CurrentRow.Cells("itemcodefmt").Value)) > 0 And Not (e.RowIndex = .Rows.Count - 1) Then
                                    txtMessage.Text = "Invalid Code, please enter a valid one!"
                                    .CurrentCell.Selected = True
                                    Beep()
                                End If
                            Else
                                DataGridView1.CurrentRow.Cells("itemdesc").Value = IIf(IsDBNull(mdt.Rows(0)("ItemDesc")), "", mdt.Rows(0)("ItemDesc"))
                                DataGridView1.CurrentRow.Cells("pkngunit").Value = IIf(IsDBNull(mdt.Rows(0)("pkngunit")), "", mdt.Rows(0)("pkngunit"))
                            End If
                        End If
                    ElseIf .Columns(e.ColumnIndex).Name.ToUpper = "QTY" Then
                        ' Line amount is quantity times rate, rounded to 2 decimals. For example,
                        ' 2.5 × 3.3333 = 8.33325, which becomes 8.33. Val turns empty or
                        ' non-numeric cells into 0, giving an amount of 0.
                        DataGridView1.CurrentRow.Cells("AMOUNT").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("qty").Value) * Val(DataGridView1.CurrentRow.Cells("RATE").Value), 2)
                    ElseIf .Columns(e.ColumnIndex).Name.ToUpper = "RATE" Then
                        DataGridView1.CurrentRow.Cells("AMOUNT").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("qty").Value) * Val(DataGridView1.CurrentRow.Cells("RATE").Value), 2)
                    End If
                End With
            End If
            ' Totals are refreshed after any handled edit, even when the grid is read-only or
            ' empty.
            RefrTotal()
        End If
    End Sub
    Private Sub DataGridView1_UserDeletedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.UserDeletedRow
        RefrTotal()
    End Sub
    ''' <summary>
    ''' Every figure is recomputed from scratch from the grid and the payment boxes, so the order of
    ''' earlier edits does not matter. Any failing step is skipped by On Error Resume Next, leaving
    ''' that box at its previous value.
    ''' </summary>
    Private Sub RefrTotal()
        On Error Resume Next
        Dim ctr As Integer
        tamount.Text = 0
        tnetamnt.Text = 0


        ' mtranno ends equal to the number of grid rows. It is shared with other members of the
        ' form.
        mtranno = 0
        For ctr = 0 To DataGridView1.Rows.Count - 1
            mtranno = mtranno + 1
            ' Box text is used as the running total through Val on each pass, so the sum is
            ' rebuilt from every row's amount.
            tamount.Text = Val(tamount.Text) + Val(DataGridView1.Rows(ctr).Cells("amount").Value)
        Next

        ' Discount applies only when both the percentage and the total are non-zero. Otherwise it
        ' is forced to 0.
        If Not (Val(discpct.Text) = 0) And Not (Val(tamount.Text) = 0) Then
            Dim _Amount, _DiscAmount As Double
            _Amount = 0
            _DiscAmount = 0

            _Amount = Val(tamount.Text)
            _DiscAmount = Math.Round(_Amount * calcDiv(Val(discpct.Text), 100), 2)
            ' The discount is rounded to 2 decimals, then to a whole number for display.
            ' Math.Round defaults to banker's rounding, so 61.73 shows as 62 and 62.5 shows as 62.
            tdiscamnt.Text = Math.Round(_DiscAmount, 0)
        Else
            tdiscamnt.Text = 0
        End If

        ' Net is total less discount, rounded to a whole number. For example, 1234.56 − 62 =
        ' 1172.56, which becomes 1173.
        tnetamnt.Text = Math.Round(Val(tamount.Text) - Val(tdiscamnt.Text), 0)

        ' gbalance is what remains after the card payment alone.
        gbalance.Text = Val(tnetamnt.Text) - Val(cardrec.Text)
        If Val(cardrec.Text) + Val(cashrec.Text) >= Val(tnetamnt.Text) Then
            ' When card plus cash covers the net, cashret holds net minus payments, which is zero
            ' or negative. For example, net 1173, card 0 and cash 1200 give −27.
            cashret.Text = Val(tnetamnt.Text) - (Val(cardrec.Text) + Val(cashrec.Text))
        Else
            cashret.Text = 0
        End If
        ' netbal is net minus card, cash and cashret. In the covered case this always comes to 0;
        ' for example, 1173 − (0 + 1200 − 27) = 0. When payments fall short it is the amount still
        ' owed.
        netbal.Text = Val(tnetamnt.Text) - (Val(cardrec.Text) + Val(cashrec.Text) + Val(cashret.Text))
        On Error GoTo 0
    End Sub
    Private Sub Find_Now()
        'find grid
        With FindGrid.ColumnHeadersDefaultCellStyle
            .BackColor = Color.Navy
            .ForeColor = Color.White
            .Font = New Font(FindGrid.Font, FontStyle.Bold)
            .Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        ' Read-only single-cell selection means the grid is only for picking a row by
        ' double-click.
        With FindGrid
            .ReadOnly = True
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Black
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = False
        End With
        ' The result has one row per invoice line. Because of the left joins, an invoice with no
        ' lines still appears once, with empty item columns.
        mFindQuery = "select a.vochdate as InvoiceDate,a.vochno as InvoiceNo,a.PrtyName as Customer,a.TelNo as ContactNo,"
        mFindQuery += "b.itemcodefmt as ItemId,d.itemdesc as Item_Description,d.pkngunit as Unit,"
        mFindQuery += "b.qty as Quantity,b.rate as Rate,b.amount as Amount "
        mFindQuery += "from glmast a "
        mFindQuery += "left join ictran b on b.vochtype=a.vochtype and b.vochno=a.vochno "
        mFindQuery += "left join icitems d on d.itemcodefmt=b.itemcodefmt "
        mFindQuery += "where (a.iscancel is null or a.iscancel<=0) "
        ' Results are always limited to the form's current voucher type.
        mFindQuery += "and a.vochtype='" & SqlText(vochtype.Text) & "' "

        ' Both filters are substring matches on trimmed text, and they combine with AND. An item
        ' filter also drops invoices that have no lines, since their description is NULL.
        If Len(Trim(FindItem.Text)) > 0 Then mFindQuery += "and d.itemdesc like '%" & SqlText(Trim(FindItem.Text)) & "%' "
        If Len(Trim(findvochno.Text)) > 0 Then mFindQuery += "and a.vochno like '%" & SqlText(Trim(findvochno.Text)) & "%' "
        mFindQuery += "order by a.vochdate desc,a.vochno desc "

        ' The table is kept in dtFindHelpData, and the grid is bound to its default view instead
        ' of being filled row by row.
        dtFindHelpData = getdata(dsnCompType, dsnCompStr, mFindQuery)
        FindGrid.DataSource = dtFindHelpData.DefaultView
    End Sub
    Private Sub TabPage2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage2.Enter
        ' Entering the search tab reruns the query, so the list reflects vouchers saved since it
        ' was last shown.
        Call Find_Now()
    End Sub
    Private Sub FindNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNow.Click
        Find_Now()
    End Sub
    Private Sub FindGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FindGrid.CellDoubleClick
        Dim mSONo As String

        ' Header clicks come in with RowIndex −1 and are ignored.
        If FindGrid.Rows.Count > 0 And e.RowIndex >= 0 Then
            mSONo = ""
            With FindGrid
                ' The cell is looked up by the InvoiceNo alias from Find_Now's query, so that
                ' alias and this name must match.
                mSONo = .Rows(e.RowIndex).Cells("InvoiceNo").Value
            End With
            If Len(Trim(mSONo)) <> 0 Then
                vochno.Text = mSONo
                AddMode = Nothing
                ' Switching tabs before InitReco puts the loaded voucher in view.
                TabControl1.SelectedTab = TabPage1
                InitReco()
            End If
        End If
    End Sub
    Private Sub FindItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindItem.TextChanged
        ' The query reruns on every keystroke in either filter box, not only when FindNow is
        ' clicked.
        Find_Now()
    End Sub
    Private Sub Findvochno_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles findvochno.TextChanged
        Call Find_Now()
    End Sub

    Private Sub cmdPrnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrnt.Click
        Call RefrPrntInv(2)
    End Sub
End Class
