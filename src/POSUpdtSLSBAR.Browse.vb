' Drives a point-of-sale voucher form. It looks up a voucher in glmast by type and number, fills
' the header fields and lists sellable items. It also lets the user start a new voucher, edit one
' or cancel one. Two shared mode values steer everything: AddMode is VariantType.Empty (0) while
' browsing and Null (1) while adding or editing, and CurRec is Empty when no stored voucher is
' shown and Null once one is found. InitReco sets CurRec, then calls RefrForm to fill fields and
' ActiForm to lock or unlock them, and ActiForm calls ButtRefr for the toolbar; the button
' handlers change AddMode first and then rerun InitReco or ActiForm.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Reflection
Imports Microsoft.VisualBasic.VariantType

Partial Public Class POSUpdtSLSBAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns Enter into Tab for the listed control types so entry moves from field to field.
    ''' Returning True marks the key as consumed, so Enter is not processed further. Types are
    ''' compared by upper-cased class name, so "Checkbox" still matches CheckBox. Any other key, or
    ''' Enter on an unlisted type, goes to the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' The key is read from WParam rather than keyData because WParam holds only the key code
        ' without modifier bits, so Shift+Enter or Ctrl+Enter also count as Enter here.
        Dim keyPressed As Keys = CType(msg.WParam.ToInt32(), Keys)
        Dim nextctrl As String

        ' ------------------------------------------ Enter Is Tab
        If keyPressed = Keys.Enter Then
            nextctrl = Me.ActiveControl.GetType.Name.Trim.ToUpper

            If nextctrl = "NumericUpDown".ToUpper Then
                SendKeys.Send("{tab}")
                Return True
            ElseIf nextctrl = "TextBox".ToUpper Then
                SendKeys.Send("{tab}")
                Return True
            ElseIf nextctrl = "RadioButton".ToUpper Then
                SendKeys.Send("{tab}")
                Return True
            ElseIf nextctrl = "DateTimePicker".ToUpper Then
                SendKeys.Send("{tab}")
                Return True
            ElseIf nextctrl = "ComboBox".ToUpper Then
                SendKeys.Send("{tab}")
                Return True
            ElseIf nextctrl = "Checkbox".ToUpper Then
                SendKeys.Send("{tab}")
                Return True
            ElseIf nextctrl = "TabControl".ToUpper Then
                SendKeys.Send("{tab}")
                Return True
            ElseIf nextctrl = "Splitcontainer".ToUpper Then
            Else
                ' -----------------------------------------------------------> Enter Is Tab
                Return MyBase.ProcessCmdKey(msg, keyData)
            End If
        Else
            ' -----------------------------------------------------------> Enter Is Tab
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If

    End Function
    Private Sub POSUpdtSLSBAR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim nVersion As String = "", mFile As String
        Dim fi As Object

        ' The version comes from a DLL named after this assembly in sComponentPath; if that file
        ' is not there, the title ends in "Ver. " with nothing after it.
        mFile = Me.GetType.Assembly.GetName.Name
        mFile = mFile + ".dll"
        If IO.File.Exists(sComponentPath + "\" + mFile) = True Then
            fi = FileVersionInfo.GetVersionInfo(sComponentPath + "\" + mFile)
            nVersion = fi.FileVersion.ToString
        End If
        Me.Text = sMenudesc + " @ " + sCompName + " (" + sUserId + ")" + " Ver. " + nVersion

        ' Each of the first four characters of sAccess is a permission flag where "1" allows, e.g.
        ' "1101" allows add, edit and print but not delete. A shorter string makes Mid$ return "",
        ' so missing positions deny.
        AlowAdd = Mid$(sAccess, 1, 1) = "1"
        AlowEdt = Mid$(sAccess, 2, 1) = "1"
        AlowDel = Mid$(sAccess, 3, 1) = "1"
        AlowPrnt = Mid$(sAccess, 4, 1) = "1"

        ' Empty is VariantType.Empty (0): browse mode with no current record.
        ActiInit = Empty
        CurRec = Empty
        AddMode = Empty

        brancode.Text = sBranCode
        vochtype.Text = sFormpara
        mCurrDate = GetToday()

        KeyPreview = True

        ' RefrRows blanks the voucher number first, so the first InitReco finds no voucher and
        ' shows an empty form in browse mode.
        SetupGridView()
        RefrRows()
        InitReco()
        TabControl1.SelectedTab = TabPage1

        ' When a linked document number is passed in, the form reloads with that voucher in browse
        ' mode so it opens already showing it.
        If Len(Trim(sLinkDoc)) <> 0 Then
            TabControl1.SelectedTab = TabPage1
            vochno.Text = sLinkDoc
            AddMode = Empty
            InitReco()
        End If
    End Sub

    Private Sub RefrRows()
        vochno.Text = ""
    End Sub

    Private Sub InitReco()
        Dim mTable As DataTable

        ' The lookup runs only in browse mode; while adding or editing, CurRec keeps its value so
        ' RefrForm can tell whether a stored voucher is on screen.
        If AddMode = Empty Then
            CurRec = Empty
            AddMode = Empty

            ' Single quotes in the typed values are doubled so they stay inside the SQL string
            ' literals.
            mQuery = "Select vochtype,vochno,vochdate " & _
                     "From glmast where vochtype='" & Replace(vochtype.Text, "'", "''") & "' " & _
                     "and vochno='" & Replace(vochno.Text, "'", "''") & "' "
            mTable = getdata(dsnCompType, dsnCompStr, mQuery)

            If mTable.Rows.Count >= 1 Then
                ' CurRec becomes Null (1) when the voucher exists; RefrForm and ButtRefr test this
                ' as CurRec > 0.
                CurRec = Null
            End If
        End If
        RefrForm()
        ActiForm()
    End Sub


    Private Sub RefrForm()
        Dim mTable As DataTable

        ' Fields are reset and reloaded when browsing or when adding a new voucher. While editing
        ' a stored one (AddMode Null, CurRec Null) the block is skipped, so values typed on screen
        ' are kept.
        If AddMode = Empty Or (AddMode = Null And CurRec = Empty) Then
            isCancel.Visible = False
            discpct.Text = 0
            tdiscamnt.Text = 0
            tnetamnt.Text = 0
            tamount.Text = 0
            vochtime.Text = ""
            cashrec.Text = 0
            cashret.Text = 0
            cardrec.Text = 0
            netbal.Text = 0
            prtyname.Text = ""
            telno.Text = ""
            cnicno.Text = ""
            txtMessage.Text = ""
            ' With no stored voucher, add mode gets the placeholder number "**NEW**" and today's
            ' date and time, while browse mode leaves the fields blank.
            If CurRec <= 0 Then
                If AddMode = Null Then
                    vochno.Text = "**NEW**"
                    vochdate.Value = GetToday()
                    vochtime.Text = Strings.Format(GetToday(), "HH:mm")
                End If
            Else
                mQuery = "Select * from glmast where vochtype='" & Replace(vochtype.Text, "'", "''") & "' " & _
                         "and vochno='" & Replace(vochno.Text, "'", "''") & "' "
                mTable = getdata(dsnCompType, dsnCompStr, mQuery)
                If mTable.Rows.Count >= 1 Then
                    ' A null or non-positive iscancel hides the cancelled marker and a positive
                    ' one shows it; ButtRefr later reads this visibility to block edit, delete and
                    ' print.
                    isCancel.Visible = If(IsDBNull(mTable.Rows(0).Item("iscancel")) = True, False, If(mTable.Rows(0).Item("iscancel") <= 0, False, True))
                    vochno.Text = IIf(IsDBNull(mTable.Rows(0).Item("vochno")) = True, "", mTable.Rows(0).Item("vochno"))
                    ' The stored date is formatted as text with sDtFormatMMM and parsed back by
                    ' CDate before it reaches the picker.
                    vochdate.Value = CDate(Strings.Format(mTable.Rows(0).Item("vochdate"), sDtFormatMMM))
                    ' Null numeric columns show 0; otherwise Val converts the value, stopping at
                    ' the first character it cannot read as part of a number.
                    If IsDBNull(mTable.Rows(0).Item("discpct")) = True Then
                        discpct.Text = 0
                    Else
                        discpct.Text = CStr(Val(mTable.Rows(0).Item("discpct")))
                    End If
                    If IsDBNull(mTable.Rows(0).Item("tdiscamnt")) = True Then
                        tdiscamnt.Text = 0
                    Else
                        tdiscamnt.Text = CStr(Val(mTable.Rows(0).Item("tdiscamnt")))
                    End If
                    ' A null vochtime leaves the "" set above.
                    If IsDBNull(mTable.Rows(0).Item("vochtime")) = True Then
                    Else
                        vochtime.Text = CStr(mTable.Rows(0).Item("vochtime"))
                    End If

                    If IsDBNull(mTable.Rows(0).Item("cashrec")) = True Then
                        cashrec.Text = 0
                    Else
                        cashrec.Text = CStr(Val(mTable.Rows(0).Item("cashrec")))
                    End If
                    If IsDBNull(mTable.Rows(0).Item("cashret")) = True Then
                        cashret.Text = 0
                    Else
                        cashret.Text = CStr(Val(mTable.Rows(0).Item("cashret")))
                    End If
                    If IsDBNull(mTable.Rows(0).Item("cardrec")) = True Then
                        cardrec.Text = 0
                    Else
                        cardrec.Text = CStr(Val(mTable.Rows(0).Item("cardrec")))
                    End If
                    If IsDBNull(mTable.Rows(0).Item("netbal")) = True Then
                        netbal.Text = 0
                    Else
                        netbal.Text = CStr(Val(mTable.Rows(0).Item("netbal")))
                    End If
                    prtyname.Text = IIf(IsDBNull(mTable.Rows(0).Item("prtyname")) = True, "", mTable.Rows(0).Item("prtyname"))
                    telno.Text = IIf(IsDBNull(mTable.Rows(0).Item("telno")) = True, "", mTable.Rows(0).Item("telno"))
                    cnicno.Text = IIf(IsDBNull(mTable.Rows(0).Item("cnicno")) = True, "", mTable.Rows(0).Item("cnicno"))


                End If
            End If
        End If
        ' Rows.Clear raises an error when the grid is bound to a DataSource, as it is after
        ' ShowItems, so errors are ignored for this one call only.
        On Error Resume Next
        DataGridView2.Rows.Clear()
        On Error GoTo 0

        ' The detail grid, totals and item list are rebuilt in every mode, including while
        ' editing.
        PopulateDataGridView()
        RefrTotal()
        ShowItems()
    End Sub
    Private Sub ShowItems()
        Dim mtable As DataTable
        ' Only items that are not cancelled and have ctrldetl 2 are listed. The aliases here name
        ' the grid columns that the width settings below look up.
        mQuery = "select Itemcodefmt,ItemDesc as Description,PkngUnit as Unit,SalePrice as Rate,StockPos from icitems where (iscancel is null or iscancel<=0) and ctrldetl=2 "
        ' A blank search lists every such item; otherwise it matches anywhere in the description,
        ' e.g. "tea" matches "Green Tea 500g".
        If Len(Trim(finditemdesc.Text)) > 0 Then
            mQuery = mQuery + "and itemdesc like '%" + Replace(Trim(finditemdesc.Text), "'", "''") + "%' "
        End If
        mQuery = mQuery + "order by itemdesc "
        mtable = getdata(dsnCompType, dsnCompStr, mQuery)

        DataGridView2.DataSource = mtable
        DataGridView2.ReadOnly = True
        DataGridView2.SelectionMode = DataGridViewSelectionMode.CellSelect
        With DataGridView2
            .Columns("itemcodefmt").Width = 60
            .Columns("description").Width = 300
            .Columns("unit").Width = 60
            .Columns("rate").Width = 60
            .Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("stockpos").Width = 60
            .Columns("stockpos").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

    End Sub
    Private Sub ActiForm()
        TabControl1.SelectedTab = TabPage1
        vochdate.Enabled = False
        vochtime.ReadOnly = True
        ' AddMode < Null holds only for Empty, so browse mode makes these fields read-only and add
        ' or edit mode unlocks them.
        DataGridView1.ReadOnly = AddMode < Null

        BAdd.Enabled = AddMode >= Null
        BDel.Enabled = AddMode >= Null
        discpct.ReadOnly = AddMode < Null
        cashrec.ReadOnly = AddMode < Null
        cashret.ReadOnly = AddMode < Null
        cardrec.ReadOnly = AddMode < Null
        netbal.ReadOnly = True
        DataGridView2.Enabled = True
        finditemdesc.ReadOnly = False

        ' These later assignments win over the ones above, so cashret and netbal end up read-only
        ' in every mode.
        cashrec.ReadOnly = AddMode < Null
        cashret.ReadOnly = True

        cardrec.ReadOnly = AddMode < Null
        netbal.ReadOnly = True

        prtyname.ReadOnly = AddMode < Null
        telno.ReadOnly = AddMode < Null
        cnicno.ReadOnly = AddMode < Null

        ButtRefr()
        ' Browse mode greys Panel1. Add or edit mode reloads the item list and puts the cursor in
        ' the party name.
        If AddMode = Empty Then
            Panel1.Enabled = True
            Panel1.BackColor = Color.LightGray
        Else
            ShowItems()
            Panel1.Enabled = True
            Panel1.BackColor = Color.Transparent
            prtyname.Focus()
        End If
    End Sub


    Private Sub ButtRefr()
        ' Every button but exit is switched off first and then enabled for the current mode, so no
        ' button stays on from the previous mode.
        cmdNew.Enabled = False
        cmdEdt.Enabled = False
        cmdDel.Enabled = False
        cmdSav.Enabled = False
        cmdRev.Enabled = False
        cmdExt.Enabled = True
        cmdInvcsPict.Enabled = False
        cmdPrnt.Enabled = False
        cmdPrev.Enabled = False
        cmdNext.Enabled = False

        If AddMode = Empty Then
            cmdNew.Enabled = AlowAdd
            ' Edit needs permission, a stored voucher that is not cancelled, and a voucher date
            ' equal to today as formatted by sDtQuery; e.g. a voucher dated yesterday keeps edit
            ' off even with permission.
            cmdEdt.Enabled = AlowEdt And CurRec > 0 And isCancel.Visible = False
            If cmdEdt.Enabled = True Then
                If Strings.Format(vochdate.Value, sDtQuery) <> Strings.Format(GetToday(), sDtQuery) Then cmdEdt.Enabled = False
            End If
            ' Delete follows the same rules as edit, including the same-day date check.
            cmdDel.Enabled = AlowDel And CurRec > 0 And isCancel.Visible = False
            If cmdDel.Enabled = True Then
                If Strings.Format(vochdate.Value, sDtQuery) <> Strings.Format(GetToday(), sDtQuery) Then cmdDel.Enabled = False
            End If

            ' Print and the picture button share one state: permission plus a stored voucher that
            ' is not cancelled, with no date rule.
            cmdPrnt.Enabled = AlowPrnt And (CurRec > 0 And isCancel.Visible = False)
            cmdInvcsPict.Enabled = cmdPrnt.Enabled
            cmdSav.Enabled = False
            cmdRev.Enabled = False
            cmdExt.Enabled = True
            cmdPrev.Enabled = True
            cmdNext.Enabled = True
        Else
            ' While adding or editing, only save, revert and exit are available.
            cmdSav.Enabled = True
            cmdRev.Enabled = True
        End If
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        TabControl1.SelectedTab = TabPage1
        If AddMode = Empty Then
            ' AddMode Null with CurRec Empty makes InitReco skip the lookup and RefrForm show the
            ' "**NEW**" placeholder.
            AddMode = Null

            CurRec = Empty
            InitReco()
        Else
        End If
    End Sub

    Private Sub cmdEdt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdt.Click
        TabControl1.SelectedTab = TabPage1
        If AddMode = Empty Then
            ' Edit keeps CurRec and the loaded values; only ActiForm runs, not InitReco, so fields
            ' unlock without a reload.
            AddMode = Null
        End If
        ActiForm()
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim retval As Object
        TabControl1.SelectedTab = TabPage1
        If AddMode = Empty Then
            retval = MsgBox("Are You Sure, Cancel this document ?", vbYesNo, "Question")
            If retval = vbYes Then
                ' misErrors counts failures, and an empty mErrMessage after a step means that step
                ' succeeded.
                misErrors = Empty : mErrMessage = ""

                ' Cancelling marks stock rows (ictran) and takes them out of the items' stock, then
                ' marks ledger rows (gltran), then the header (glmast). Each step runs only if the
                ' one before returned no error message, and all in one transaction, so a failed step
                ' leaves none done. The header, which drives the cancelled marker, is changed last.
                Dim scope As New Transactions.TransactionScope
                mQuery = "Update ictran set "
                mQuery = mQuery & "iscancel=1 "
                mQuery = mQuery & "Where vochtype='" & Replace(vochtype.Text, "'", "''") & "' and " & _
                         "vochno='" & Replace(vochno.Text, "'", "''") & "' "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                If Len(Trim(mErrMessage)) <= 0 Then
                    mErrMessage = RecalcCancelledStock()
                End If

                If Len(Trim(mErrMessage)) <= 0 Then
                    mQuery = "Update gltran set "
                    mQuery = mQuery & "iscancel=1 "
                    mQuery = mQuery & "Where vochtype='" & Replace(vochtype.Text, "'", "''") & "' and " & _
                             "vochno='" & Replace(vochno.Text, "'", "''") & "' "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                End If
                If Len(Trim(mErrMessage)) <= 0 Then
                    mQuery = "Update glmast set "
                    mQuery = mQuery & "iscancel=1,"
                    mQuery = mQuery & "cancuser='" & Replace(sUserId, "'", "''") & "',"
                    ' The header is stamped with the user and the local time as yyyy/MM/dd HH:mm.
                    mQuery = mQuery & "cancdate='" & Strings.Format(Now, "yyyy/MM/dd HH:mm") & "' "
                    mQuery = mQuery & "Where vochtype='" & Replace(vochtype.Text, "'", "''") & "' and " & _
                         "vochno='" & Replace(vochno.Text, "'", "''") & "' "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)

                End If
                ' Complete is called only when no step returned a message; Dispose then commits
                ' the work, and without Complete the work is rolled back.
                If Len(Trim(mErrMessage)) <= 0 Then scope.Complete()
                scope.Dispose()


                ' On failure the form stays in browse mode with the voucher still shown, and the
                ' error is also copied to txtMessage.
                If Len(Trim(mErrMessage)) > 0 Then
                    misErrors = misErrors + 1
                    txtMessage.Text = mErrMessage
                    MsgBox("Cancellation Failed ...... " & Trim(mErrMessage))
                    Exit Sub
                Else
                    MsgBox("Document Cancelled Seccessfully!")
                End If

                ' After success the number is cleared and the form reloads, so it returns to an
                ' empty browse state.
                vochno.Text = ""
                AddMode = Empty
                CurRec = Empty
                InitReco()
            End If
        End If
    End Sub

End Class
