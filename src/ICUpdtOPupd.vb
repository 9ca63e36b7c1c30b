''' <summary>
''' Edits one stock transaction line in ictran, found by branch, document type, document number and
''' item code, and keeps the batch summary in ictraninw and the item's cost rate in icitems in step
''' with it. Load fills the stock type and location lists, dates the document at the start of the
''' current year and copies any matching ictran row into the controls. The item and batch lookups
''' then refill the controls from GetItems and ictraninw. Saving validates the entry, numbers a new
''' document, inserts the row if it is absent, updates every column, rebuilds the ictraninw row for
''' the line's sysbatchid, recomputes the item cost and closes the form. AddMode, set to 1 on Load,
''' gates the edit handlers, and mQuery is a scratch SQL string shared by several methods.
''' </summary>
Public Class ICUpdtOPupd

    ''' <summary>
    ''' Set to 1 in Load and never changed here. The edit handlers act only while it is at least 1.
    ''' </summary>
    Private AddMode As Integer
    ''' <summary>
    ''' Counts validation failures in cmdsav_Click. Each check runs only while it is still 0, so at
    ''' most one warning is shown per save.
    ''' </summary>
    Private misErrors As Integer
    ''' <summary>
    ''' Shared scratch SQL text. bindlocadesc and the save steps overwrite it, so each query must be
    ''' built and run before another method reuses it.
    ''' </summary>
    Private mQuery As String
    ''' <summary>
    ''' Holds what exec_sql returns. Any non-blank text is treated as a failed statement.
    ''' </summary>
    Private mErrMessage As String

    ''' <summary>
    ''' Turns Enter into Tab for the listed control types, so Enter moves focus to the next field.
    ''' Returning True stops any further handling of that Enter.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim keyCode As Keys
        Dim processed As Boolean
        ' WParam carries only the key code, without modifier flags, so Enter combined with Shift
        ' or Ctrl also takes the Enter branch.
        keyCode = CType(msg.WParam.ToInt32, Keys)
        Select Case keyCode
            Case Keys.Enter
                ' Both sides are upper-cased, so the type name CheckBox still matches the literal
                ' "Checkbox".
                Select Case Me.ActiveControl.GetType.Name.ToUpper
                    Case "NumericUpDown".ToUpper
                        SendKeys.Send("{tab}")
                        processed = True
                    Case "TextBox".ToUpper
                        SendKeys.Send("{tab}")
                        processed = True
                    Case "RadioButton".ToUpper
                        SendKeys.Send("{tab}")
                        processed = True
                    Case "DateTimePicker".ToUpper
                        SendKeys.Send("{tab}")
                        processed = True
                    Case "ComboBox".ToUpper
                        SendKeys.Send("{tab}")
                        processed = True
                    Case "Checkbox".ToUpper
                        SendKeys.Send("{tab}")
                        processed = True
                    Case "TabControl".ToUpper
                        SendKeys.Send("{tab}")
                        processed = True
                    ' For a SplitContainer, processed stays False and the base class is not
                    ' called, so Enter is reported as unhandled.
                    Case "Splitcontainer".ToUpper
                        Exit Select
                    Case Else
                        processed = MyBase.ProcessCmdKey(msg, keyData)
                End Select
            Case Else
                processed = MyBase.ProcessCmdKey(msg, keyData)
        End Select
        Return processed
        'in the form 'KeyPreview' property should be set true
    End Function

    ''' <summary>
    ''' The caller must set doctype, docno and itemcode before the form loads. Load uses them to
    ''' look up the existing line, and if no row matches, the controls keep their defaults.
    ''' </summary>
    Private Sub ICUpdtOPupd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dt As DataTable
        Dim nVersion As String = ""
        Dim expiry As String
        ' The version comes from the file version of this assembly's DLL in sComponentpath. If
        ' that file is missing, the title ends with an empty "Ver. " part.
        Dim dllName As String = Me.GetType.Assembly.GetName.Name
        dllName = dllName + ".dll"
        If System.IO.File.Exists(sComponentpath & "\" & dllName) Then
            nVersion = FileVersionInfo.GetVersionInfo(sComponentpath & "\" & dllName).FileVersion.ToString
        End If
        Me.Text = sMenudesc & " @ " & sCompName & " (" & sUserId & ") Ver. " & nVersion
        brancode.Text = sBranCode
        BindStockTypes()
        bindlocadesc()
        ' AddMode is set before the ictran row is copied in, so setting qty, rate and expdate
        ' below already fires RefrTotal and the batchid rebuild.
        AddMode = 1
        ' The document date is set to the first day of the current year from adyears. The save
        ' repeats this, so vochdate always gets the year start.
        mQuery = "Select * from adyears where yearid='" & SqlStr(sYearId) & "' "
        dt = getdata(dsnCompType, dsnCompStr, mQuery)
        If dt.Rows.Count >= 1 Then
            If IsDBNull(dt.Rows(0)("yearfrom")) Then
            Else
                docdate.Value = dt.Rows(0)("yearfrom")
            End If
        End If


        mQuery = "Select * from ictran where (iscancel is null or iscancel<=0) and brancode=" & Val(brancode.Text)
        mQuery = mQuery & " and vochtype='" & SqlStr(Trim(doctype.Text)) & "' and "
        mQuery = mQuery & "vochno='" & SqlStr(Trim(docno.Text)) & "' and itemcode=" & Val(itemcode.Text) & " "
        dt = getdata(dsnCompType, dsnCompStr, mQuery)
        If dt.Rows.Count >= 1 Then
            If IsDBNull(dt.Rows(0)("itemcode")) Then
            Else
                itemcode.Text = Trim(dt.Rows(0)("itemcode"))
            End If
            If IsDBNull(dt.Rows(0)("itembatchno")) Then
            Else
                itembatchno.Text = Trim(dt.Rows(0)("itembatchno"))
            End If
            If IsDBNull(dt.Rows(0)("mrprate")) Then
            Else
                mrprate.Text = Val(dt.Rows(0)("mrprate"))
            End If

            ' expdate is stored as eight characters in yyyyMMdd order. It is cut into yyyy-MM-dd
            ' before CDate, and a blank value leaves the picker unchanged.
            If IsDBNull(dt.Rows(0)("expdate")) Then
            Else
                expiry = Trim(dt.Rows(0)("expdate"))
                If Len(Trim(expiry)) > 0 Then
                    expiry = Mid(expiry, 1, 4) & "-" & Mid(expiry, 5, 2) & "-" & Mid(expiry, 7, 2)
                    expdate.Value = CDate(expiry)
                End If
            End If

            ' Setting expdate just above has rebuilt batchid from the item and date. The stored
            ' batchid is copied afterwards, so the value read from the database wins.
            If IsDBNull(dt.Rows(0)("batchid")) Then
            Else
                batchid.Text = Trim(dt.Rows(0)("batchid"))
            End If
            If IsDBNull(dt.Rows(0)("sysbatchid")) Then
            Else
                sysbatchid.Text = Trim(dt.Rows(0)("sysbatchid"))
            End If
            If IsDBNull(dt.Rows(0)("QTY")) Then
            Else
                qty.Text = Val(dt.Rows(0)("QTY"))
            End If
            If IsDBNull(dt.Rows(0)("rate")) Then
            Else
                rate.Text = Val(dt.Rows(0)("rate"))
            End If

            ' Setting qty and rate above recalculated AMOUNT. Copying the stored amount last keeps
            ' the saved figure rather than the recomputed one.
            If IsDBNull(dt.Rows(0)("AMOUNT")) Then
            Else
                AMOUNT.Text = Val(dt.Rows(0)("AMOUNT"))
            End If


            If IsDBNull(dt.Rows(0)("locacode")) Then
            Else
                ' Assigning SelectedValue picks the list entry whose code matches the stored one.
                ' This relies on bindlocadesc and BindStockTypes having already bound both lists.
                locadesc.SelectedValue = dt.Rows(0)("locacode")
            End If
            If IsDBNull(dt.Rows(0)("stocktypecode")) Then
            Else
                stocktypedesc.SelectedValue = dt.Rows(0)("stocktypecode")
            End If
        End If

        ' Item details come from GetItems using the item code copied from ictran, or from the
        ' caller's code when no row was found.
        dt = GetItems(itemcode.Text)
        If dt.Rows.Count >= 1 Then
            If IsDBNull(dt.Rows(0)("itemdesc")) Then
            Else
                itemdesc.Text = Trim(dt.Rows(0)("itemdesc"))
            End If
            If IsDBNull(dt.Rows(0)("pkngunit")) Then
            Else
                pkngunit.Text = Trim(dt.Rows(0)("pkngunit"))
            End If
            If IsDBNull(dt.Rows(0)("ItemExpiry")) Then
            Else
                itemexpiry.Text = Trim(dt.Rows(0)("ItemExpiry"))
            End If
        End If
        ' The document date is locked because the save resets it to the year start anyway.
        docdate.Enabled = False
        itemcode.ReadOnly = False
        h_itemcode.Enabled = True
        locadesc.Enabled = True


        ' The batch number, MRP rate, expiry picker and batch id are shown. The text-style expiry
        ' field expdate1 and its picker button stay hidden.
        txtitembatchno.Visible = True
        itembatchno.Visible = True

        txtmrprate.Visible = True
        mrprate.Visible = True
        txtexpdate.Visible = True
        expdate.Visible = True
        expdate.Enabled = True
        expdate1.Visible = False
        h_expdate.Visible = False

        txtbatchid.Visible = True
        batchid.Visible = True

    End Sub

    ''' <summary>
    ''' Binds the stock type list. Display and value members are set before DataSource so that the
    ''' list binds to the right columns.
    ''' </summary>
    Private Sub BindStockTypes()
        Dim mquery As String
        Dim dt As DataTable

        mquery = "select * from icstocktypes order by stocktypecode "
        dt = getdata(dsnCompType, dsnCompStr, mquery)

        stocktypedesc.DisplayMember = "stocktypedesc"
        stocktypedesc.ValueMember = "stocktypecode"
        stocktypedesc.DataSource = dt.DefaultView
        ' Clearing the selection first and then choosing index 0 only when rows exist leaves the
        ' list blank when the table is empty. The save then rejects that blank stock type.
        stocktypedesc.SelectedIndex = -1
        If dt.Rows.Count > 0 Then
            stocktypedesc.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Fills the location list with the branch's non-cancelled locations, sorted by description,
    ''' and selects the first one. With no locations, the selection stays empty and the save reports
    ''' an invalid location.
    ''' </summary>
    Private Sub bindlocadesc()
        mQuery = "select locacode,locadesc from icloca where (iscancel is null or iscancel<=0) and brancode=" & Val(brancode.Text) & " order by locadesc"
        Dim dt As DataTable
        dt = getdataseq(dsnCompType, dsnCompStr, mQuery)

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
    ''' Line value is qty times rate, rounded to 2 decimals. For example, qty 3 and rate 12.5 give
    ''' 37.5. Val turns blank or non-numeric text into 0, which makes the amount 0.
    ''' </summary>
    Private Sub RefrTotal()
        AMOUNT.Text = Math.Round(Val(qty.Text) * Val(rate.Text), 2)
    End Sub

    ''' <summary>
    ''' The save runs in this order: recalc and validate, number the document, make sure the row
    ''' exists, update it, rebuild the batch summary, refresh the item cost, then close.
    ''' </summary>
    Private Sub cmdsav_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSav.Click
        Dim dt As DataTable
        Dim ncostamt As Double

        ' The amount is recomputed first so the negative-value check and every amount column use
        ' qty × rate as currently typed.
        RefrTotal()
        mQuery = "Select * from adyears where yearid='" & SqlStr(sYearId) & "' "
        dt = getdata(dsnCompType, dsnCompStr, mQuery)
        If dt.Rows.Count >= 1 Then
            If IsDBNull(dt.Rows(0)("yearfrom")) Then
            Else
                docdate.Value = dt.Rows(0)("yearfrom")
            End If
        End If
        misErrors = 0


        ' The checks run in order: item code, location code, stock type text, quantity above zero,
        ' and amount not negative. The first one that fails shows its warning and ends the save.
        If misErrors <= 0 And Val(itemcode.Text) <= 0 Then
            MsgBox("Invalid Item, Document cannot be Saved!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors += 1
        End If
        If misErrors <= 0 And Val(locadesc.SelectedValue) <= 0 Then
            MsgBox("Invalid Location, Document cannot be Saved!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors += 1
        End If
        If misErrors <= 0 And Len(Trim(stocktypedesc.Text)) <= 0 Then
            MsgBox("Invalid Stock Type, Document cannot be Saved!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors += 1
        End If

        If misErrors <= 0 And Val(qty.Text) <= 0 Then
            MsgBox("Zero or Negative Quantity is not acceptable, Document cannot be Saved!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors += 1
        End If
        If misErrors <= 0 And Val(AMOUNT.Text) < 0 Then
            MsgBox("Negative Value is not acceptable, Document cannot be Saved!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors += 1
        End If

        If misErrors > 0 Then
            Exit Sub
        End If

        txtMessage.Text = ""
        misErrors = 0       'Error Tracking Variable
        mErrMessage = ""
        'End Of Validation
        If Val(docno.Text) <= 0 Or docno.Text = "**NEW**" Then
            ' A new number is one more than the highest vochno for this branch and document type,
            ' padded to nine digits. For example, a maximum of 250100007 becomes 250100008. With
            ' no earlier document, it is the year-start date as yyMM followed by 00001, which is
            ' also nine characters.
            Dim maxqry As String
            Dim ndocname As String
            maxqry = "select max(vochno) as MaxVochno "
            maxqry = maxqry + "from ictran "
            maxqry = maxqry + "where brancode=" & Val(brancode.Text) & " and vochtype='" & SqlStr(doctype.Text) & "' "
            dt = getdata(dsnCompType, dsnCompStr, maxqry)
            If dt.Rows.Count >= 1 Then
                If IsDBNull(dt.Rows(0)("MaxVochno")) Then
                    ndocname = Format(docdate.Value, "yyMM") & "00001"
                Else
                    ndocname = Format(Val(dt.Rows(0)("maxvochno")) + 1, "000000000")
                End If
            Else
                ndocname = Format(docdate.Value, "yyMM") & "00001"
            End If
            docno.Text = ndocname
        End If

        ' sysbatchid is kept once it exists, such as when it was loaded or picked from a batch.
        ' Otherwise it is built from the item code and the current time, so each new entry starts
        ' its own batch.
        If Len(Trim(sysbatchid.Text)) <= 0 Then
            sysbatchid.Text = Trim(itemcode.Text) + "_" + Format(Now, "yyyyMMddHHmmss")
        End If
        ' batchid is always rebuilt from the item code and the expiry date as yyyyMMdd. For
        ' example, item 1205 gives "1205_" followed by the eight date digits.
        batchid.Text = Trim(itemcode.Text) + "_" + Format(expdate.Value, "yyyyMMdd")

        ' This condition is the key of the line. The existence check, the insert and the update
        ' below all address the same single row through it.
        mQuery = "brancode=" & Val(brancode.Text) & " and vochtype='" & SqlStr(Trim(doctype.Text)) & "' and "
        mQuery = mQuery & "vochno='" & SqlStr(Trim(docno.Text)) & "' and itemcode=" & Val(itemcode.Text) & " "
        If check_tranexist(dsnCompType, dsnCompStr, "ictran", mQuery) = True Then
        Else
            ' If the row is absent, only the key columns and iscancel=0 are inserted. The update
            ' that follows fills in everything else, so the insert must come first or the update
            ' would match nothing.
            mQuery = "Insert Into ictran(brancode,vochtype,vochno,itemcode,iscancel) "
            mQuery = mQuery & "Values(" & Val(brancode.Text) & ",'" & SqlStr(Trim(doctype.Text)) & "','" & SqlStr(Trim(docno.Text)) & "',"
            mQuery = mQuery & "" & Val(itemcode.Text) & ","
            mQuery = mQuery & "0)"
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mErrMessage)
                Exit Sub
            End If
        End If

        mQuery = "Update ictran Set "
        ' The date is written using the sDtQuery format string rather than a fixed pattern.
        mQuery = mQuery & "vochdate='" & Format(docdate.Value, sDtQuery) & "',"
        mQuery = mQuery & "tranno=1,"
        mQuery = mQuery & "locacode=" & Val(locadesc.SelectedValue) & ","
        mQuery = mQuery & "itemcode=" & Val(itemcode.Text) & ","
        mQuery = mQuery & "pkngunit='" & SqlStr(pkngunit.Text) & "',"
        ' A DBNull stock type value falls back to stock type code 1.
        If IsDBNull(stocktypedesc.SelectedValue) Then
            mQuery = mQuery & "stocktypecode=1,"
        Else
            mQuery = mQuery & "stocktypecode=" & Val(stocktypedesc.SelectedValue) & ","
        End If

        mQuery = mQuery & "itembatchno='" & SqlStr(Trim(itembatchno.Text)) & "',"
        mQuery = mQuery & "mrprate=" & Val(mrprate.Text) & ","
        mQuery = mQuery & "expdate='" & Format(expdate.Value, "yyyyMMdd") & "',"
        mQuery = mQuery & "batchid='" & SqlStr(Trim(batchid.Text)) & "',"
        mQuery = mQuery & "sysbatchid='" & SqlStr(Trim(sysbatchid.Text)) & "',"
        mQuery = mQuery & "qty=" & Val(qty.Text) & ","
        mQuery = mQuery & "rate=" & Val(rate.Text) & ","
        mQuery = mQuery & "amount=" & Val(AMOUNT.Text) & ","
        ' Discount and tax are written as zero, so the before-commission, net and
        ' consumption-price amounts all equal the line amount.
        mQuery = mQuery & "discpct=0,discamnt=0,staxpct=0,staxamnt=0,commamnt2=0,amtbcomm2=" & Val(AMOUNT.Text) & ","
        mQuery = mQuery & "netamnt=" & Val(AMOUNT.Text) & ","
        mQuery = mQuery & "itemconsprice=" & Val(AMOUNT.Text) & ","
        mQuery = mQuery & "calccost=1,costQTY=" & Math.Abs(Val(qty.Text)) & ","
        mQuery = mQuery & "costrate=" & Val(rate.Text) & ",costamnt=" & Math.Abs(Val(AMOUNT.Text)) & ","
        ' The sign of qty picks the side. For example, qty 5 and amount 50 write drcrtype D,
        ' drcrsign 1, drQTY 5 and dramount 50, with zeros on the credit side. The cost columns use
        ' absolute values either way.
        If Val(qty.Text) < 0 Then
            mQuery = mQuery & "drcrtype='C',drcrsign=-1,"
            mQuery = mQuery & "crQTY=" & Math.Abs(Val(qty.Text)) & ",drQTY=0,"
            mQuery = mQuery & "cramount=" & Math.Abs(Val(AMOUNT.Text)) & ",dramount=0,stcktran=1,"
        Else
            mQuery = mQuery & "drcrtype='D',drcrsign=1,"
            mQuery = mQuery & "drQTY=" & Math.Abs(Val(qty.Text)) & ",crQTY=0,"
            mQuery = mQuery & "dramount=" & Math.Abs(Val(AMOUNT.Text)) & ",cramount=0,stcktran=1,"
        End If


        mQuery = mQuery & "iscancel=0 where "
        mQuery = mQuery & "brancode=" & Val(brancode.Text) & " and vochtype='" & SqlStr(Trim(doctype.Text)) & "' and "
        mQuery = mQuery & "vochno='" & SqlStr(Trim(docno.Text)) & "' and itemcode=" & Val(itemcode.Text) & " "

        ' Only a failed update stops the save. The batch and cost steps after it report their own
        ' errors but carry on.
        mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
        If Len(Trim(mErrMessage)) > 0 Then
            MsgBox(mErrMessage + " " + mQuery)
            Exit Sub

        Else
            ' The ictraninw row for this item and sysbatchid is deleted and then rebuilt from
            ' ictran. A save therefore never leaves two summary rows for the batch.
            mQuery = "delete from ictraninw where brancode=" & Val(brancode.Text) & " and itemcode=" & Val(itemcode.Text) & " and "
            mQuery = mQuery & "sysbatchid='" & SqlStr(Trim(sysbatchid.Text)) & "' "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mErrMessage)
            End If

            mQuery = "insert into ictraninw(brancode,itemcode,itembatchno,mrprate,expdate,batchid,sysbatchid,costqty,costrate,costamnt) "
            mQuery = mQuery & "select a.brancode,a.itemcode,a.itembatchno,a.mrprate,a.expdate,a.batchid,a.sysbatchid,"
            ' Quantity and consumption price are each multiplied by drcrsign before summing, so
            ' credits subtract. For example, a debit of 10 at 100 plus a credit of 4 at 40 gives
            ' costqty 6 and costamnt 60. costrate starts at 0.
            mQuery = mQuery & "sum(isnull(a.qty,0)*isnull(a.drcrsign,0)),0,sum(isnull(a.itemconsprice,0)*isnull(a.drcrsign,0)) "
            mQuery = mQuery & "from ictran a where (a.iscancel is null or a.iscancel<=0) and a.brancode=" & Val(brancode.Text) & " "
            ' Only OP, PUR, IMP and ADJ rows feed the batch summary. Other document types for the
            ' same batch are left out.
            mQuery = mQuery & "and a.vochtype in('OP','PUR','IMP','ADJ') "
            mQuery = mQuery & "and a.itemcode=" & Val(itemcode.Text) & " and a.sysbatchid='" & SqlStr(Trim(sysbatchid.Text)) & "' "
            mQuery = mQuery & "group by a.brancode,a.itemcode,a.itembatchno,a.mrprate,a.expdate,a.batchid,a.sysbatchid "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mErrMessage)
            End If

            ' Rate = costamnt / costqty, rounded to 4 places. With 60 and 6 it is 10.0000. Rows
            ' where either figure is zero keep rate 0, which avoids dividing by zero.
            mQuery = "update ictraninw set costrate=round(isnull(costamnt,0)/isnull(costqty,0),4) where "
            mQuery = mQuery & "brancode=" & Val(brancode.Text) & " and "
            mQuery = mQuery & "itemcode=" & Val(itemcode.Text) & " and sysbatchid='" & SqlStr(Trim(sysbatchid.Text)) & "' and "
            mQuery = mQuery & "isnull(costqty,0)<>0 and isnull(costamnt,0)<>0 "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mErrMessage)
            End If

            ncostamt = 0
            ' The item's cost covers every non-cancelled ictran row of the item in this branch,
            ' whatever the document type. Each quantity is made positive and then signed by
            ' drcrsign.
            mQuery = "select sum(abs(isnull(qty,0))*isnull(drcrsign,0)) as costqty,sum(isnull(costamnt,0)*isnull(drcrsign,0)) as costamnt "
            mQuery = mQuery & "from ictran "
            mQuery = mQuery & "where (iscancel is null or iscancel<=0) and brancode=" & Val(brancode.Text) & " and itemcode=" & Val(itemcode.Text) & " "
            dt = getdata(dsnCompType, dsnCompStr, mQuery)
            If dt.Rows.Count >= 1 Then
                ncostamt = IIf(IsDBNull(dt.Rows(0)("costamnt")), 0, Val(dt.Rows(0)("costamnt")))
                ' The signed cost total and quantity total go to calcDiv. Its result becomes the
                ' cost rate written to icitems.
                ncostamt = calcDiv(ncostamt, IIf(IsDBNull(dt.Rows(0)("costqty")), 0, Val(dt.Rows(0)("costqty"))))
            End If

            mQuery = "update icitems set costrate=" & ncostamt & " where itemcode=" & Val(itemcode.Text) & " "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)

            ' The form closes only when the ictran update succeeded. On failure it stays open with
            ' the entries intact. The list selects the saved document once it refreshes.
            sSelectedDocNo = docno.Text
            Me.Close()

        End If
    End Sub

    Private Sub cmdext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the item lookup through HelpShow. For a non-zero code, it fills description, packing
    ''' unit and expiry flag from GetItems and shows the batch fields. itemcode_KeyDown repeats this
    ''' same flow for F2.
    ''' </summary>
    Private Sub h_itemcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_itemcode.Click
        Dim dt As DataTable
        If AddMode >= 1 Then
            ' The text HelpShow returns replaces the item code in the field.
            itemcode.Text = HelpShow("itemcode", Me.Name, itemcode.Text, "itemcode", Val(brancode.Text), "")
            If Val(itemcode.Text) <> 0 Then
                dt = GetItems(itemcode.Text)
                If dt.Rows.Count >= 1 Then
                    itemdesc.Text = IIf(IsDBNull(dt.Rows(0)("itemdesc")), "", dt.Rows(0)("itemdesc"))
                    If IsDBNull(dt.Rows(0)("pkngunit")) Then
                    Else
                        pkngunit.Text = dt.Rows(0)("pkngunit")
                    End If
                    If IsDBNull(dt.Rows(0)("ItemExpiry")) Then
                    Else
                        itemexpiry.Text = Trim(dt.Rows(0)("ItemExpiry"))
                    End If
                End If
            End If
            txtitembatchno.Visible = True
            itembatchno.Visible = True

            txtmrprate.Visible = True
            mrprate.Visible = True
            txtexpdate.Visible = True
            expdate.Visible = True
            expdate1.Visible = False
            h_expdate.Visible = False

            txtbatchid.Visible = True
            batchid.Visible = True
            itemcode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' F2 in the item code box runs the same lookup as the help button next to it.
    ''' </summary>
    Private Sub itemcode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles itemcode.KeyDown
        Dim dt As DataTable
        If AddMode >= 1 Then
            If e.KeyCode = Keys.F2 Then
                itemcode.Text = HelpShow("itemcode", Me.Name, itemcode.Text, "itemcode", Val(brancode.Text), "")
                If Val(itemcode.Text) <> 0 Then
                    dt = GetItems(itemcode.Text)
                    If dt.Rows.Count >= 1 Then
                        itemdesc.Text = IIf(IsDBNull(dt.Rows(0)("itemdesc")), "", dt.Rows(0)("itemdesc"))
                        If IsDBNull(dt.Rows(0)("pkngunit")) Then
                        Else
                            pkngunit.Text = dt.Rows(0)("pkngunit")
                        End If
                        If IsDBNull(dt.Rows(0)("ItemExpiry")) Then
                        Else
                            itemexpiry.Text = Trim(dt.Rows(0)("ItemExpiry"))
                        End If
                    End If
                End If
                txtitembatchno.Visible = True
                itembatchno.Visible = True

                txtmrprate.Visible = True
                mrprate.Visible = True
                txtexpdate.Visible = True
                expdate.Visible = True
                expdate1.Visible = False
                h_expdate.Visible = False

                txtbatchid.Visible = True
                batchid.Visible = True
                itemcode.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The description, unit and expiry flag are cleared first, so an unknown or zero code leaves
    ''' them blank.
    ''' </summary>
    Private Sub itemcode_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles itemcode.LostFocus
        Dim dt As DataTable
        itemdesc.Text = ""
        pkngunit.Text = ""
        itemexpiry.Text = ""
        If Val(itemcode.Text) <> 0 Then
            dt = GetItems(itemcode.Text)
            If dt.Rows.Count >= 1 Then
                itemdesc.Text = IIf(IsDBNull(dt.Rows(0)("itemdesc")), "", dt.Rows(0)("itemdesc"))
                If IsDBNull(dt.Rows(0)("pkngunit")) Then
                Else
                    pkngunit.Text = dt.Rows(0)("pkngunit")
                End If
                If IsDBNull(dt.Rows(0)("ItemExpiry")) Then
                Else
                    itemexpiry.Text = Trim(dt.Rows(0)("ItemExpiry"))
                End If

                txtitembatchno.Visible = True
                itembatchno.Visible = True

                txtmrprate.Visible = True
                mrprate.Visible = True
                txtexpdate.Visible = True
                expdate.Visible = True
                expdate1.Visible = False
                h_expdate.Visible = False

                txtbatchid.Visible = True
                batchid.Visible = True
            ElseIf Val(itemcode.Text) <> 0 And AddMode >= 1 Then
                ' Reached when the code is non-zero but GetItems returns no row. Focus goes back
                ' to the item code box to be corrected.
                MsgBox("Invalid Code, Please re-enter correct one!")
                itemcode.Focus()
            End If
        End If
        ' The amount is recalculated whenever the item box loses focus, whether or not the code
        ' was valid.
        RefrTotal()
    End Sub


    ''' <summary>
    ''' Recomputes the amount while editing. The AddMode check skips this before Load has set it.
    ''' </summary>
    Private Sub rate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rate.TextChanged
        If AddMode < 1 Then
        Else
            RefrTotal()
        End If
    End Sub

    ''' <summary>
    ''' Same recalculation as for rate, so the amount follows whichever of the two fields changes.
    ''' </summary>
    Private Sub QTY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qty.TextChanged
        If AddMode < 1 Then
        Else
            RefrTotal()
        End If
    End Sub

    ''' <summary>
    ''' Exchanges the date with the ADPickDate dialog through the shared sPickDate and IsPickDate
    ''' values. IsPickDate is cleared first, so cancelling the dialog leaves expdate1 unchanged.
    ''' </summary>
    Private Sub h_expdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_expdate.Click
        If AddMode >= 1 Then
            IsPickDate = False
            ' A blank expdate1 starts the dialog at today's date. Otherwise its first eight
            ' characters are read as yyyyMMdd.
            If Len(Trim(expdate1.Text)) <= 0 Then
                sPickDate = Format(Now, "yyyy-MM-dd")
            Else
                sPickDate = Mid(expdate1.Text, 1, 4) & "-" & Mid(expdate1.Text, 5, 2) & "-" & Mid(expdate1.Text, 7, 2)
            End If
            Dim dialog As New ADPickDate
            With dialog
                .ShowDialog()
                .Dispose()
            End With
            If IsPickDate = True Then
                expdate1.Text = sPickDate
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps batchid in step with the expiry date while editing. The save rebuilds it the same way.
    ''' </summary>
    Private Sub expdate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles expdate.ValueChanged
        If AddMode < 1 Then
        Else
            batchid.Text = Trim(itemcode.Text) + "_" + Format(expdate.Value, "yyyyMMdd")
        End If
    End Sub

    ''' <summary>
    ''' Picks an existing batch of the item and copies its MRP rate, expiry, batch ids and cost rate
    ''' from ictraninw.
    ''' </summary>
    Private Sub h_itembatchno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_itembatchno.Click
        Dim dt As DataTable
        Dim expiry As String
        If AddMode >= 1 Then
            itembatchno.Text = HelpShow("itembatchno", Me.Name, itemcode.Text, "itembatchno", Val(brancode.Text), "")
            If Len(Trim(itembatchno.Text)) <> 0 Then
                ' The item and batch number go into the query text, while the branch is passed as
                ' parameter @p0 through the extra getdata argument.
                mQuery = "select * from ictraninw where (iscancel is null or iscancel<=0) and itemcode=" & Val(itemcode.Text) & " "
                mQuery = mQuery & "and itembatchno='" & SqlStr(Trim(itembatchno.Text)) & "' and brancode=@p0 "
                dt = getdata(dsnCompType, dsnCompStr, mQuery, Val(brancode.Text))
                If dt.Rows.Count >= 1 Then

                    If IsDBNull(dt.Rows(0)("mrprate")) Then
                    Else
                        mrprate.Text = Val(dt.Rows(0)("mrprate"))
                    End If

                    If IsDBNull(dt.Rows(0)("expdate")) Then
                    Else
                        expiry = Trim(dt.Rows(0)("expdate"))
                        If Len(Trim(expiry)) > 0 Then
                            expiry = Mid(expiry, 1, 4) & "-" & Mid(expiry, 5, 2) & "-" & Mid(expiry, 7, 2)
                            expdate.Value = CDate(expiry)
                        End If
                    End If

                    If IsDBNull(dt.Rows(0)("batchid")) Then
                    Else
                        batchid.Text = Trim(dt.Rows(0)("batchid"))
                    End If
                    ' Taking the batch's sysbatchid means the save keeps it and adds this line to
                    ' that existing batch's summary instead of starting a new one.
                    If IsDBNull(dt.Rows(0)("sysbatchid")) Then
                    Else
                        sysbatchid.Text = Trim(dt.Rows(0)("sysbatchid"))
                    End If
                    ' The batch's average cost becomes the rate. RefrTotal below then recomputes
                    ' the amount from it.
                    If IsDBNull(dt.Rows(0)("costrate")) Then
                    Else
                        rate.Text = Val(dt.Rows(0)("costrate"))
                    End If
                End If
            End If
            RefrTotal()
            itembatchno.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Doubles each single quote so text can sit inside a quoted SQL literal. For example, ab'c
    ''' becomes ab''c. Numeric values in the queries go through Val instead.
    ''' </summary>
    Private Function SqlStr(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

End Class
