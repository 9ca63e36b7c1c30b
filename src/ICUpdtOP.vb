''' <summary>
''' Lists the opening-stock rows (voucher type OP) of one branch from ictran in a read-only grid,
''' with totals for quantity and amount. The list can be filtered by item code, item description,
''' location and expiry, and ICUpdtOPupd is opened to add or edit a row. Load sets the title, rights
''' and branch, binds the combo boxes and calls Find_Now; every filter change, branch switch, add,
''' edit or delete calls Find_Now again, which rebuilds the query and the grid. Edit and delete read
''' the current grid row and refuse when its system batch appears in an uncancelled ictrancns row;
''' delete cancels the row and then rebuilds that batch's ictraninw cost rows. The global sBranCode
''' follows the branch shown, and the global sSelectedDocNo carries a document number from edit or
''' delete into Find_Now so that row is selected again.
''' </summary>
Public Class ICUpdtOP
    Dim AddMode As Integer
    ''' <summary>
    ''' Counts failed statements in BDel_Click; it is reset to 0 before each confirmed delete.
    ''' </summary>
    Dim misErrors As Integer
    Dim mQuery As String
    ''' <summary>
    ''' Document number Find_Now searches the grid for when it reselects a row after an edit or
    ''' delete.
    ''' </summary>
    Dim MDocNo As String = ""
    ''' <summary>
    ''' Table loaded by the last Find_Now; the grid shows its DefaultView and the totals are
    ''' computed from it.
    ''' </summary>
    Dim dtFindHelpData As DataTable
    Dim mFindQuery As String
    Dim mErrMessage As String
    ''' <summary>
    ''' Rights read in Load from the first four characters of sAccess; each is True only when its
    ''' character is "1".
    ''' </summary>
    Dim AlowAdd As Boolean
    Dim AlowEdt As Boolean
    Dim AlowDel As Boolean
    Dim AlowPrnt As Boolean
    ''' <summary>
    ''' System batch id of the row being edited or deleted, cleared at the start of each. It drives
    ''' the ictrancns usage check and, in BDel_Click, the cancel and the ictraninw rebuild.
    ''' </summary>
    Dim MSysBatchId As String = ""
    ''' <summary>
    ''' Turns Enter into Tab for the listed control kinds, so Enter moves focus to the next control.
    ''' The type name is compared in upper case, so "Checkbox" matches a CheckBox. Returning True
    ''' marks the key as handled, so the control itself never sees the Enter.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim KeyCode As Keys = CType(msg.WParam.ToInt32(), Keys)
        Select Case KeyCode
            Case Keys.Enter
                Select Case ActiveControl.GetType().Name.ToUpper
                    Case "NumericUpDown".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "TextBox".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "RadioButton".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "DateTimePicker".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "ComboBox".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "Checkbox".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "TabControl".ToUpper
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "Splitcontainer".ToUpper
                    Case Else
                        ' Other control types, and below any key other than Enter, go to the base
                        ' handling unchanged.
                        Return MyBase.ProcessCmdKey(msg, keyData)
                End Select
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select

    End Function
    Private Sub ICUpdtOP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim vheader As String = ""
        Dim dllName As String
        ' The version is read from this form's own assembly file in sComponentpath; when that file
        ' is absent the title ends with "Ver. " and no number.
        dllName = Me.GetType.Assembly.GetName.Name
        dllName = dllName & ".dll"
        If System.IO.File.Exists(sComponentpath & "\" & dllName) = True Then
            vheader = FileVersionInfo.GetVersionInfo(sComponentpath & "\" & dllName).FileVersion.ToString
        End If
        Me.Text = sMenudesc & " @ " & sCompName & " (" & sUserId & ") Ver. " & vheader

        ' Character positions of sAccess: 1 add, 2 edit, 3 delete, 4 print. For example "1101"
        ' allows add, edit and print but not delete. Mid$ past the end gives "", so a short string
        ' leaves the missing rights False.
        AlowAdd = Mid$(sAccess, 1, 1) = "1"
        AlowEdt = Mid$(sAccess, 2, 1) = "1"
        AlowDel = Mid$(sAccess, 3, 1) = "1"
        AlowPrnt = Mid$(sAccess, 4, 1) = "1"

        ' AddMode starts at 0. cmdSwBranch_Click relies on this and only allows a branch switch
        ' while AddMode is not positive.
        AddMode = 0

        Me.Tag = sFormpara

        cmdSwBranch.Visible = True
        cmdSwBranch.Text = sBranCode & " - " & sBranDesc
        brancode.Text = sBranCode

        KeyPreview = True
        TabControl1.SelectedTab = TabPage1
        Dim icopenstck_update_allow As Integer = 0
        ' isnull turns a null setting into 0, and Val turns a blank or non-numeric result into 0.
        mQuery = "select isnull(icopenstck_update_allow,0) as icopenstck_update_allow from adsetup where brancode=" & sBranCode & ""
        icopenstck_update_allow = Val(DBFunctions.getitem(dsnCompType, dsnCompStr, mQuery))
        BAdd.Enabled = AlowAdd
        BEdt.Enabled = AlowEdt
        BDel.Enabled = AlowDel
        cmdSwBranch.Visible = True
        ' Stock types and locations are bound for the branch in brancode.Text, which at this point
        ' is the login branch set above.
        BindStockTypes()
        bindlocadesc()
        bindloca()
        AddMode = 0

        ' A non-blank sLinkDoc opens the form on the linked branch from sLinkBranch, and the
        ' global sBranCode is changed to match it.
        If Len(Trim(sLinkDoc)) <> 0 Then
            TabControl1.SelectedTab = TabPage1
            brancode.Text = sLinkBranch
            Dim branch As Integer = Val(brancode.Text)
            ' Val normalises the code, so text "02" gives 2 and sBranCode becomes "2".
            sBranCode = Val(brancode.Text)
            Dim branchname As String = ""
            ' The description comes from the first row of GetADBranches. With no row or a null
            ' description, the button shows only the code, as in "2 - ".
            Dim rs As DataTable = GetADBranches(brancode.Text)
            If (rs.Rows.Count > 0) Then
                If IsDBNull(rs.Rows(0)("brandesc")) = True Then
                Else
                    branchname = Trim(rs.Rows(0)("brandesc"))
                End If
            End If
            cmdSwBranch.Text = branch & " - " & branchname
            ' The locations bound above are the login branch's; they are reloaded for this one.
            bindloca()
        Else
            ' Without a linked document the current branch is looked up the same way, so the
            ' button shows its code and description.
            Dim branch As Integer = Val(brancode.Text)
            sBranCode = Val(brancode.Text)
            Dim branchname As String = ""
            Dim rs As DataTable = GetADBranches(brancode.Text)
            If (rs.Rows.Count > 0) Then
                If IsDBNull(rs.Rows(0)("brandesc")) = True Then
                Else
                    branchname = Trim(rs.Rows(0)("brandesc"))
                End If
            End If
            cmdSwBranch.Text = branch & " - " & branchname
        End If
        ' Called last, once the branch is final, so the grid lists that branch.
        Find_Now()
    End Sub
    ''' <summary>
    ''' Fills stocktypedesc from icstocktypes in code order, with the code as value. Setting -1
    ''' first leaves nothing selected when the table is empty; otherwise the first type is selected.
    ''' </summary>
    Private Sub BindStockTypes()
        Dim dt As DataTable
        dt = DBFunctions.getdata(dsnCompType, dsnCompStr, "select * from icstocktypes order by stocktypecode ")
        stocktypedesc.DisplayMember = "stocktypedesc"
        stocktypedesc.ValueMember = "stocktypecode"
        stocktypedesc.DataSource = dt.DefaultView
        stocktypedesc.SelectedIndex = -1
        If dt.Rows.Count > 0 Then stocktypedesc.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Fills locadesc with the branch's uncancelled locations in description order, and selects the
    ''' first one, or none when there are none.
    ''' </summary>
    Private Sub bindlocadesc()
        mQuery = "select locacode,locadesc from icloca where (iscancel is null or iscancel<=0) and brancode=" & Val(brancode.Text) & " order by locadesc"
        Dim dt As DataTable = getdataseq(dsnCompType, dsnCompStr, mQuery)
        locadesc.DisplayMember = "locadesc"
        locadesc.ValueMember = "locacode"
        locadesc.DataSource = dt.DefaultView
        If dt.Rows.Count <= 0 Then
            locadesc.SelectedIndex = -1
        Else
            locadesc.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Binds the same location list but clears the text. Find_Now filters by location only on
    ''' non-blank text, so the filter stays off until the user picks a location. It is called after
    ''' each branch change so the list matches the branch.
    ''' </summary>
    Private Sub bindloca()
        Dim dt As DataTable
        dt = DBFunctions.getdata(dsnCompType, dsnCompStr, "select * from icloca where (iscancel is null or iscancel<=0) and brancode=" & Val(brancode.Text) & " order by locadesc")
        Me.locadesc.DisplayMember = "locadesc"
        Me.locadesc.ValueMember = "locacode"
        Me.locadesc.DataSource = dt.DefaultView
        locadesc.Text = ""
    End Sub
    ''' <summary>
    ''' HelpShow returns the chosen branch code; a blank result means nothing was chosen and nothing
    ''' changes. After a switch, the global sBranCode, the button text, the locations and the grid
    ''' all follow the new branch.
    ''' </summary>
    Private Sub cmdSwBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSwBranch.Click
        If AddMode <= 0 Then
            Dim sCode As String = ""
            sCode = HelpShow("brancode", Me.Name, brancode.Text, "brancode", Val(brancode.Text), "")
            If Len(Trim(sCode)) > 0 Then
                brancode.Text = sCode
                Dim branch As Integer = Val(brancode.Text)
                sBranCode = Val(brancode.Text)
                Dim branchname As String = ""
                Dim rs As DataTable = GetADBranches(brancode.Text)
                If (rs.Rows.Count > 0) Then
                    If IsDBNull(rs.Rows(0)("brandesc")) = True Then
                    Else
                        branchname = Trim(rs.Rows(0)("brandesc"))
                    End If
                End If
                cmdSwBranch.Text = branch & " - " & branchname
                bindloca()
                Find_Now()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Styles the grid, builds the query from the branch and the filter boxes, binds the result,
    ''' sets column widths, fills the totals and reselects a saved document.
    ''' </summary>
    Private Sub Find_Now()
        With FindGrid.ColumnHeadersDefaultCellStyle
            .BackColor = Color.Navy
            .ForeColor = Color.White
            .Font = New Font(FindGrid.Font, FontStyle.Bold)
            .Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        With FindGrid
            .ReadOnly = True
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Black
            .RowHeadersVisible = True
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = True
        End With

        ' Left joins keep a transaction row even when its location, stock type or item is missing;
        ' those columns are then null. Only uncancelled OP rows are listed.
        mFindQuery = "select a.ItemCode,c.ItemDesc,c.PkngUnit,c.ItemExpiry,a.BranCode,a.VochNo as DocNo,"
        mFindQuery = mFindQuery + "a.ItemBatchNo,a.MRPRate,a.ExpDate,a.BatchId,a.SysBatchId,"
        mFindQuery = mFindQuery + "b.LocaDesc,d.StockTypeDesc,a.Qty,a.Rate,a.AMOUNT "
        mFindQuery = mFindQuery + "from (((ictran a "
        mFindQuery = mFindQuery + "left join icloca b on b.brancode=a.brancode and b.locacode=a.locacode) "
        mFindQuery = mFindQuery + "left join icstocktypes d on d.stocktypecode=a.stocktypecode) "
        mFindQuery = mFindQuery + "left join icitems c on c.itemcode=a.itemcode) "
        mFindQuery = mFindQuery + "where (a.iscancel is null or a.iscancel<=0) and a.vochtype='OP' "

        mFindQuery = mFindQuery + "and a.brancode=" & Val(brancode.Text) & " "
        ' The item code filter applies only when Val is above 0, so a blank, zero or non-numeric
        ' entry lists every item; "15abc" filters on 15.
        If Val(finditemcode.Text) > 0 Then
            mFindQuery = mFindQuery + "and a.ItemCode=" & Val(finditemcode.Text) & " "
        End If
        If Len(Trim(FindItem.Text)) > 0 Then
            ' Single quotes are doubled to stay inside the SQL literal; typing 5' pipe gives like
            ' '%5'' pipe%'.
            mFindQuery = mFindQuery + "and c.itemdesc like '%" & Replace(Trim(FindItem.Text), "'", "''") & "%' "
        End If
        ' Filters on the selected location's code (SelectedValue), not on the typed text.
        If Len(Trim(locadesc.Text)) > 0 Then
            mFindQuery = mFindQuery + "and a.locacode=" & Val(locadesc.SelectedValue) & " "
        End If
        ' expdate is compared as text against today in yyyyMMdd form. This ordering holds only
        ' while expdate uses the same fixed-width digits. For example, "20240131" sorts before
        ' "20240201". EXPIRED needs a non-blank date on or before today. NOT-EXPIRED needs a date
        ' after today, or a blank date.
        If Len(Trim(expirytype.Text)) > 0 And Trim(expirytype.Text) <> "ALL" Then
            ' Any value other than blank, "ALL" or "EXPIRED" applies the not-expired test.
            If Trim(expirytype.Text) = "EXPIRED" Then
                mFindQuery = mFindQuery + "and (len(ltrim(rtrim(isnull(a.expdate,''))))>0 and ltrim(rtrim(isnull(a.expdate,'')))<='" + Format(Now, "yyyyMMdd") + "') "
            Else
                mFindQuery = mFindQuery + "and (len(ltrim(rtrim(isnull(a.expdate,''))))<=0 or ltrim(rtrim(isnull(a.expdate,'')))>'" + Format(Now, "yyyyMMdd") + "') "
            End If
        End If
        ' Positions 1 to 6 are ItemCode, ItemDesc, PkngUnit, ItemExpiry, BranCode and DocNo.
        mFindQuery = mFindQuery + "order by 1,2,3,4,5,6 "

        ' Columns are addressed by name below, so each named one, RowId included, must be in the
        ' table getdataseq returns, or the lookup fails.
        dtFindHelpData = DBFunctions.getdataseq(dsnCompType, dsnCompStr, mFindQuery)
        FindGrid.DataSource = dtFindHelpData.DefaultView
        FindGrid.ReadOnly = True

        With FindGrid
            .Columns("RowId").Width = 50
            .Columns("RowId").HeaderText = "Ser"
            .Columns("ItemCode").Width = 100
            .Columns("ItemDesc").Width = 250
            .Columns("PkngUnit").Width = 50
            .Columns("PkngUnit").HeaderText = "Unit"
            .Columns("ItemExpiry").Width = 80
            .Columns("BranCode").HeaderText = "Branch"
            .Columns("BranCode").Width = 50
            .Columns("DocNo").HeaderText = "Doc"
            .Columns("DocNo").Width = 75
            .Columns("ItemBatchNo").Width = 100
            .Columns("MRPRate").Width = 100
            .Columns("ExpDate").Width = 75
            .Columns("BatchId").Width = 100
            .Columns("SysBatchId").Width = 100
            .Columns("LocaDesc").Width = 100
            .Columns("StockTypeDesc").Width = 100
            .Columns("Qty").Width = 75
            .Columns("Rate").Width = 75
            .Columns("AMOUNT").Width = 75
            .Columns("Qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("AMOUNT").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        End With
        ' Totals start at 0. Under On Error Resume Next, a Compute or assignment that fails leaves
        ' that 0 instead of stopping the refresh.
        tQTY.Text = 0
        tamount.Text = 0
        On Error Resume Next
        ' Sums every row of the loaded table, which is what the grid shows.
        tQTY.Text = dtFindHelpData.Compute("sum(Qty)", "")
        tamount.Text = dtFindHelpData.Compute("sum(AMOUNT)", "")
        On Error GoTo 0

        ' After an edit, the first row whose DocNo is the saved number is scrolled into view and
        ' selected, once: the number is cleared after it.
        If Len(Trim(sSelectedDocNo)) <> 0 Then
            ' Matches on CStr of the docno cell. EditMe stores Val of the number, so a cell
            ' holding 12 matches the saved "12".
            MDocNo = sSelectedDocNo
            Dim r As Integer
            ' Clearing first leaves only the found cell selected; On Error Resume Next lets a
            ' failed scroll or selection pass silently.
            FindGrid.ClearSelection()
            On Error Resume Next
            For r = 0 To FindGrid.Rows.Count - 1
                If CStr(FindGrid.Rows(r).Cells("docno").Value) = MDocNo Then
                    FindGrid.FirstDisplayedScrollingRowIndex = r
                    FindGrid.Item(0, r).Selected = True
                    Exit For
                End If
            Next
            On Error GoTo 0
        End If
        sSelectedDocNo = ""
    End Sub
    Private Sub cmdPrvw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrvw.Click
        RefrPrnt(1)
    End Sub
    ''' <summary>
    ''' Values 1 and 2 both show the HTML preview; any other value does nothing. The preview dialog
    ''' is modal and is disposed once closed.
    ''' </summary>
    Private Sub RefrPrnt(ByVal destout As Integer)
        TabControl1.SelectedTab = TabPage1
        If destout = 1 Or destout = 2 Then
            ' The busy cursor covers only the HTML build.
            Me.Cursor = Cursors.AppStarting
            Dim html As String = ConvertToHtml()
            Me.Cursor = Cursors.Default
            Dim f As New ShowHTMLRpt
            With f
                .WebBrowser1.DocumentText = html
                .ShowDialog()
                .Dispose()
            End With
        End If
    End Sub
    Private Sub cmdext_Click(sender As Object, e As EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Find_Now()
    End Sub
    Private Sub FindGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles FindGrid.CellContentClick
    End Sub
    ''' <summary>
    ''' Opens the editor with document "**NEW**", an empty batch and item 0. sSelectedDocNo is
    ''' cleared so a number from an earlier edit is not reselected, and the grid reloads after the
    ''' dialog closes.
    ''' </summary>
    Private Sub BAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BAdd.Click
        sSelectedDocNo = ""
        Dim f As New ICUpdtOPupd
        With f
            .brancode.Text = brancode.Text
            .doctype.Text = "OP"
            .docno.Text = "**NEW**"
            .sysbatchid.Text = ""
            .itemcode.Text = 0
            .ShowDialog()
            .Dispose()
        End With
        Find_Now()
    End Sub
    ''' <summary>
    ''' Double-click edits only when BEdt is enabled, that is, when the second character of sAccess
    ''' is "1".
    ''' </summary>
    Private Sub FindGrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles FindGrid.CellDoubleClick
        If BEdt.Enabled Then EditMe()
    End Sub
    Private Sub FindGrid_DoubleClick(sender As Object, e As EventArgs) Handles FindGrid.DoubleClick
    End Sub
    ''' <summary>
    ''' Builds the HTML from the grid's current rows and columns, in grid order. Only columns whose
    ''' upper-case name is found in HeaderColString are printed, under their HeaderText, so DocNo
    ''' prints as "Doc".
    ''' </summary>
    Private Function ConvertToHtml() As String
        Dim row As Integer
        Dim column As Integer
        Dim strToPrint As New System.Text.StringBuilder()
        With strToPrint
            .Append("<html xmlns='http://www.w3.org/1999/xhtml'>")
            .Append("<head>")
            .Append("<title>")
            .Append("</title>")
            .Append("<style>")
            .Append("p.ex1 {")
            .Append("padding-bottom: 25px;")
            .Append("}")
            .Append("</style>")
            .Append("</head>")
            .Append("<body>")
            .Append("<span style='font-size: x-small;'>" & "Printed On: " & Format(Now, "dd-MMM-yyyy HH:mm") & " - " & sUserId & "</span>")


            .Append("<br />")
            .Append("<center><h5>" & scompnameprint & "</center></h5>")
            .Append("<center><h5>Opening Stock</center></h5>")
            Dim HeaderColString As String = ""
            ' The match is a substring test against this list. ITEMEXPIRY and STOCKTYPEDESC do not
            ' occur in it, so those columns are left out of the printout.
            HeaderColString = "ROWID,BRANCODE,DOCTYPE,DOCDATE,DOCNO,ITEMBATCHNO,MRPRATE,EXPDATE,BATCHID,SYSBATCHID,LOCACODE,LOCADESC,ITEMCODE,ITEMDESC,PKNGUNIT,QTY,RATE,AMOUNT"

            Dim Date_ColString As String = ""
            Date_ColString = "DOCDATE"
            Dim Center_ColString As String = ""
            Center_ColString = "ROWID"
            Dim Amount_ColString As String = ""
            ' Cell classes: ROWID is right-aligned as is; MRPRATE, QTY, RATE and AMOUNT are
            ' right-aligned with "#,#00.00"; DOCDATE is cut to 10 characters; the rest are
            ' left-aligned as is. Null or blank cells in every class print as &nbsp.
            Amount_ColString = "MRPRATE,QTY,RATE,AMOUNT"

            .Append("<p class='ex1'>")

            .Append("<table width='100%' align='center' border='1px' cellpadding='5' cellspacing='0' ")
            .Append("style='border: solid 1px blue; font-size: x-small;'>")
            .Append("<tr align='center' valign='top'>")
            For columnheader = 0 To FindGrid.Columns.Count - 1
                If HeaderColString.Contains(FindGrid.Columns(columnheader).Name.ToUpper) = True Then
                    .Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
                    .Append(FindGrid.Columns(columnheader).HeaderText)
                    .Append("</td>")
                End If
            Next
            .Append("</tr>")
            For row = 0 To FindGrid.Rows.Count - 1
                .Append("<tr align='left' valign='top'>")
                For column = 0 To FindGrid.Columns.Count - 1
                    If HeaderColString.Contains(FindGrid.Columns(column).Name.ToUpper) = True Then
                        If Center_ColString.Contains(FindGrid.Columns(column).Name.ToUpper) = True Then
                            .Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
                            If IsDBNull(FindGrid.Rows(row).Cells(column).Value) = True Then
                                .Append("&nbsp")
                            Else
                                If Len(Trim(FindGrid.Rows(row).Cells(column).Value)) <= 0 Then
                                    .Append("&nbsp")
                                Else
                                    .Append(FindGrid.Rows(row).Cells(column).Value)
                                End If
                            End If
                            .Append("</td>")
                        Else
                            If Amount_ColString.Contains(FindGrid.Columns(column).Name.ToUpper) = True Then
                                .Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
                                If IsDBNull(FindGrid.Rows(row).Cells(column).Value) = True Then
                                    .Append("&nbsp")
                                Else
                                    If Len(Trim(FindGrid.Rows(row).Cells(column).Value)) <= 0 Then
                                        .Append("&nbsp")
                                    Else
                                        ' For example, 1234.5 prints as "1,234.50" and 5 as
                                        ' "05.00", since "00" forces two integer digits.
                                        .Append(Format(Val(FindGrid.Rows(row).Cells(column).Value), "#,#00.00"))
                                    End If
                                End If
                                .Append("</td>")
                            Else
                                If Date_ColString.Contains(FindGrid.Columns(column).Name.ToUpper) = True Then
                                    .Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
                                    If IsDBNull(FindGrid.Rows(row).Cells(column).Value) = True Then
                                        .Append("&nbsp")
                                    Else
                                        If Len(Trim(FindGrid.Rows(row).Cells(column).Value)) <= 0 Then
                                            .Append("&nbsp")
                                        Else
                                            .Append(Microsoft.VisualBasic.Left(FindGrid.Rows(row).Cells(column).Value, 10))
                                        End If
                                    End If
                                    .Append("</td>")
                                Else
                                    .Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
                                    If IsDBNull(FindGrid.Rows(row).Cells(column).Value) = True Then
                                        .Append("&nbsp")
                                    Else
                                        If Len(Trim(FindGrid.Rows(row).Cells(column).Value)) <= 0 Then
                                            .Append("&nbsp")
                                        Else
                                            .Append(FindGrid.Rows(row).Cells(column).Value)
                                        End If
                                    End If
                                    .Append("</td>")
                                End If
                            End If
                        End If
                    End If
                Next
                .Append("</tr>")
            Next

            ' The totals row opens with an empty cell for each printed column before the one left
            ' of Qty, so "Total : " stands just left of the quantity, and the quantity and amount
            ' stand under their headings.
            .Append("<tr align='center' valign='top'>")
            ' Columns("Qty").Index requires a Qty column in the grid. For example, with eleven
            ' printed columns before Qty, leading ends at 10, giving ten blank cells, "Total : "
            ' in the eleventh, and the quantity in the twelfth, under Qty.
            Dim leading As Integer = -1
            For column = 0 To FindGrid.Columns("Qty").Index - 1
                If HeaderColString.Contains(FindGrid.Columns(column).Name.ToUpper) = True Then leading = leading + 1
            Next
            For column = 1 To leading
                .Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
                .Append("</td>")
            Next
            .Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
            .Append("Total : ")
            .Append("</td>")
            .Append("<td align='left' valign='top' style='border: solid 1px blue;'>")
            ' The totals are re-read from tQTY and tamount as Find_Now set them. The empty cell
            ' after the quantity sits under Rate and the amount under AMOUNT, because the query
            ' places Qty, Rate and AMOUNT side by side.
            .Append(Val(tQTY.Text))
            .Append("</td>")
            .Append("<td align='center' valign='top' style='border: solid 1px blue;'>")
            .Append("</td>")
            .Append("<td align='right' valign='top' style='border: solid 1px blue;'>")
            .Append(Val(tamount.Text))
            .Append("</td>")
            .Append("</tr>")

            .Append("</table>")
            .Append("<br />")
            .Append("<span style='font-size: x-small;'>" & "Printed On: " & Format(Now, "dd-MMM-yyyy HH:mm") & " - " & sUserId & "</span>")
            .Append("</p>")

            .Append("</body>")
            .Append("</html>")


            ConvertToHtml = .ToString()
        End With
    End Function
    Private Sub BEdt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BEdt.Click
        EditMe()
    End Sub
    ''' <summary>
    ''' Needs a current grid row. It reads the row's document, item and system batch, refuses when
    ''' the batch is in use, and otherwise opens ICUpdtOPupd on that document and item. It saves the
    ''' number in sSelectedDocNo so Find_Now reselects the row.
    ''' </summary>
    Private Sub EditMe()
        If FindGrid.Rows.Count > 0 Then
            If FindGrid.CurrentRow.Index >= 0 Then
                Dim trancode As String = ""
                Dim itemcode As String = ""
                MSysBatchId = ""
                If IsDBNull(FindGrid.CurrentRow.Cells("docno").Value) = True Then
                Else
                    ' Val keeps only the number, so "0012" becomes "12"; a null document leaves
                    ' trancode blank and nothing opens.
                    trancode = Val(FindGrid.CurrentRow.Cells("docno").Value)
                End If
                If IsDBNull(FindGrid.CurrentRow.Cells("itemcode").Value) = True Then
                Else
                    itemcode = Trim(FindGrid.CurrentRow.Cells("itemcode").Value)
                End If
                If IsDBNull(FindGrid.CurrentRow.Cells("SysBatchId").Value) = True Then
                Else
                    MSysBatchId = Trim(FindGrid.CurrentRow.Cells("SysBatchId").Value)
                End If
                ' The usage check runs only for a non-blank batch id. Any uncancelled ictrancns
                ' row with that batch blocks the edit.
                If Len(Trim(MSysBatchId)) > 0 Then
                    mQuery = "select count(*) as cnt from ictrancns where (iscancel is null or iscancel<=0) and sysbatchid='" & Replace(MSysBatchId, "'", "''") & "' "
                    Dim rscntr As DataTable
                    rscntr = getdata(dsnCompType, dsnCompStr, mQuery)
                    If rscntr.Rows.Count <= 0 Then
                    Else
                        If IsDBNull(rscntr.Rows(0)("cnt")) = True Then
                        Else
                            If Val(rscntr.Rows(0)("cnt")) > 0 Then
                                MsgBox("Item - System Batch is in used, cannot edit/delete this Record")
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                If Len(Trim(trancode)) > 0 Then

                    sSelectedDocNo = trancode
                    Dim f As New ICUpdtOPupd

                    With f
                        .brancode.Text = brancode.Text
                        .doctype.Text = "OP"
                        .docno.Text = trancode
                        .itemcode.Text = itemcode
                        .ShowDialog()
                        .Dispose()
                    End With
                    Find_Now()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the current row and checks batch usage exactly as EditMe does, then asks for
    ''' confirmation, cancels the row and rebuilds that batch's ictraninw rows.
    ''' </summary>
    Private Sub BDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDel.Click
        If FindGrid.Rows.Count > 0 Then
            If FindGrid.CurrentRow.Index >= 0 Then
                Dim trancode As String = ""
                Dim itemcode As String = ""
                MSysBatchId = ""
                If IsDBNull(FindGrid.CurrentRow.Cells("itemcode").Value) = True Then
                Else
                    itemcode = Trim(FindGrid.CurrentRow.Cells("itemcode").Value)
                End If
                If IsDBNull(FindGrid.CurrentRow.Cells("docno").Value) = True Then
                Else
                    trancode = Val(FindGrid.CurrentRow.Cells("docno").Value)
                End If
                If IsDBNull(FindGrid.CurrentRow.Cells("SysBatchId").Value) = True Then
                Else
                    MSysBatchId = Trim(FindGrid.CurrentRow.Cells("SysBatchId").Value)
                End If
                If Len(Trim(MSysBatchId)) > 0 Then
                    mQuery = "select count(*) as cnt from ictrancns where (iscancel is null or iscancel<=0) and sysbatchid='" & Replace(MSysBatchId, "'", "''") & "' "
                    Dim rscntr As DataTable
                    rscntr = getdata(dsnCompType, dsnCompStr, mQuery)
                    If rscntr.Rows.Count <= 0 Then
                    Else
                        If IsDBNull(rscntr.Rows(0)("cnt")) = True Then
                        Else
                            If Val(rscntr.Rows(0)("cnt")) > 0 Then
                                MsgBox("Item - System Batch is in used, cannot edit/delete this Record")
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                If Len(Trim(trancode)) > 0 Then

                    ' Set before the question so Find_Now after the delete can scroll to another
                    ' row of the same document if one is still listed; after a "No" it stays set
                    ' until the next Find_Now.
                    sSelectedDocNo = trancode

                    If MsgBox("Are You Sure, Delete this Entry?", MsgBoxStyle.YesNo, "Question") = vbYes Then
                        misErrors = 0
                        mErrMessage = ""
                        ' Cancels the OP row of this item in the document under the selected
                        ' system batch, the one batch checked above and rebuilt below. This must
                        ' run first so the rebuild, which skips cancelled rows, leaves this entry out.
                        mQuery = "Update ictran set iscancel=1 Where brancode=" & Val(brancode.Text) & " and vochtype='OP' and "
                        mQuery = mQuery & "vochno='" & trancode & "' and itemcode=" & Val(itemcode) & " "
                        mQuery = mQuery & "and isnull(sysbatchid,'')=@p0 "
                        ' exec_sql returns error text, and blank text is treated as success. A
                        ' failed cancel is shown in txtMessage and stops here, before ictraninw is
                        ' touched.
                        mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery, MSysBatchId)
                        If Len(Trim(mErrMessage)) > 0 Then
                            misErrors = misErrors + 1 : txtMessage.Text = mErrMessage : MsgBox("Cancellation Failed ...... " & Trim(mQuery & " - " & mErrMessage)) : Exit Sub
                        End If


                        ' The batch's ictraninw rows for this branch are deleted and rebuilt from
                        ' uncancelled ictran rows. These steps show any error text and carry on,
                        ' so the success message follows either way.
                        mQuery = "delete from ictraninw where brancode=" & Val(brancode.Text) & " and "
                        mQuery = mQuery & "sysbatchid='" & Replace(MSysBatchId, "'", "''") & "' "
                        mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                        If Len(Trim(mErrMessage)) > 0 Then MsgBox(mErrMessage)

                        mQuery = "insert into ictraninw(brancode,itemcode,itembatchno,mrprate,expdate,batchid,sysbatchid,costqty,costrate,costamnt) "
                        mQuery = mQuery + "select a.brancode,a.itemcode,a.itembatchno,a.mrprate,a.expdate,a.batchid,a.sysbatchid,"
                        ' Quantity and consumption price are signed by drcrsign, with nulls
                        ' counting as 0. Rows of qty 10 with sign 1 and qty 4 with sign -1 give
                        ' costqty 6. costrate is inserted as 0 and set by the next step.
                        mQuery = mQuery + "sum(isnull(a.qty,0)*isnull(a.drcrsign,0)),0,sum(isnull(a.itemconsprice,0)*isnull(a.drcrsign,0)) "
                        mQuery = mQuery + "from ictran a where (a.iscancel is null or a.iscancel<=0) and a.brancode=" & Val(brancode.Text) & " "
                        mQuery = mQuery + "and a.vochtype in('OP','PUR','IMP','ADJ') and "
                        mQuery = mQuery & "a.sysbatchid='" & Replace(MSysBatchId, "'", "''") & "' "
                        mQuery = mQuery + "group by a.brancode,a.itemcode,a.itembatchno,a.mrprate,a.expdate,a.batchid,a.sysbatchid "
                        mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                        If Len(Trim(mErrMessage)) > 0 Then MsgBox(mErrMessage)

                        ' costrate is costamnt divided by costqty, rounded to 4 places, and is set
                        ' only where both are nonzero, so there is no division by zero. For
                        ' example, 125 over 6 gives 20.8333.
                        mQuery = "update ictraninw set costrate=round(isnull(costamnt,0)/isnull(costqty,0),4) where "
                        mQuery = mQuery + "brancode=" & Val(brancode.Text) & " and sysbatchid='" & Replace(MSysBatchId, "'", "''") & "' "
                        mQuery = mQuery + "and isnull(costqty,0)<>0 and isnull(costamnt,0)<>0 "
                        mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                        If Len(Trim(mErrMessage)) > 0 Then MsgBox(mErrMessage)

                        MsgBox("Entry Cancelled Seccessfully!")
                        Find_Now()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each filter change reruns Find_Now, so typing in a filter box runs the query once per
    ''' keystroke.
    ''' </summary>
    Private Sub locadesc_TextChanged(sender As Object, e As EventArgs) Handles locadesc.TextChanged
        Find_Now()
    End Sub
    Private Sub FindItem_TextChanged(sender As Object, e As EventArgs) Handles FindItem.TextChanged
        Find_Now()
    End Sub
    Private Sub finditemcode_TextChanged(sender As Object, e As EventArgs) Handles finditemcode.TextChanged
        Find_Now()
    End Sub
    Private Sub stocktypedesc_TextChanged(sender As Object, e As EventArgs) Handles stocktypedesc.TextChanged
        Find_Now()
    End Sub
    Private Sub expirytype_TextChanged(sender As Object, e As EventArgs) Handles expirytype.TextChanged
        Find_Now()
    End Sub
End Class
