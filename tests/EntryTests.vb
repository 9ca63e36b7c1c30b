Imports System.Reflection

''' <summary>The entry dialog, ICUpdtOPupd, as the list opens it.</summary>
<TestFixture>
Public Class EntryTests
    Inherits FormTest

    ''' <summary>
    ''' Looks up the entry's TextBox by control name, so each test reads and sets fields by name
    ''' instead of through the form's members.
    ''' </summary>
    Private Shared Function Box(ByVal f As Form, ByVal name As String) As TextBox
        Return Ctl(Of TextBox)(f, name)
    End Function

    ''' <summary>
    ''' Fills only the item code, quantity and rate; the form works out AMOUNT from the last two, as
    ''' the first test checks with 4 × 10.3333 = 41.3332 shown as 41.33.
    ''' </summary>
    Private Shared Sub Fill(ByVal f As Form, ByVal item As String, ByVal qty As String, ByVal rate As String)
        Box(f, "itemcode").Text = item
        Box(f, "qty").Text = qty
        Box(f, "rate").Text = rate
    End Sub

    ''' <summary>
    ''' Saves the way a user does, through the cmdSav toolbar button, so the form's own checks run
    ''' before anything is written.
    ''' </summary>
    Private Shared Sub Save(ByVal f As Form)
        Tool(f, "cmdSav").PerformClick()
    End Sub

    ''' <summary>
    ''' Returns the first cell of the first row; an empty result throws at Rows(0), so callers query
    ''' only rows the test has made sure exist.
    ''' </summary>
    Private Shared Function Value(ByVal query As String) As Object
        Return Rows(query).Rows(0)(0)
    End Function

    ''' <summary>The dialog set up as the list's Add sets it, shown without a modal loop.</summary>
    Private Shared Function OpenEntry() As ICUpdtOPupd
        ' Show instead of ShowDialog keeps the test running while the dialog stays open, and
        ' DoEvents lets pending window messages run before the fields are read.
        Dim f As New ICUpdtOPupd
        Box(f, "brancode").Text = "1"
        Box(f, "doctype").Text = "OP"
        Box(f, "docno").Text = "**NEW**"
        Box(f, "itemcode").Text = "0"
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Test>
    Public Sub AddSavesTheFirstDocumentOfTheYearWithItsBatchAndCost()
        ' The handler given to Expect acts on the entry dialog that BAdd opens, so every check of
        ' the open dialog happens inside it, before PerformClick returns.
        Dim list As ICUpdtOP = OpenList()
        Dim shown As String = ""
        Expect(Sub(f)
                   shown = Box(f, "docno").Text & " " & Format(Ctl(Of DateTimePicker)(f, "docdate").Value, "yyyy-MM-dd")
                   Fill(f, "101", "4", "10.3333")
                   shown &= " " & Box(f, "AMOUNT").Text
                   Ctl(Of DateTimePicker)(f, "expdate").Value = #12/31/2027#
                   Save(f)
               End Sub)
        Ctl(Of Button)(list, "BAdd").PerformClick()
        ' With no earlier line in the branch, the new document shows as **NEW** until saved, and
        ' the amount 4 × 10.3333 comes out rounded to 41.33.
        Assert.That(shown, [Is].EqualTo("**NEW** 2026-04-01 41.33"))
        Dim line As DataRow = Rows("select * from ictran").Rows.Cast(Of DataRow).Single
        ' The batch id joins the item code and the picked expiry as yyyyMMdd, here 101 and
        ' 20271231; location 1 and stock type 1 are what the combos start on.
        Assert.That({line("vochno"), Format(line("vochdate"), "yyyy-MM-dd"), line("locacode"), line("stocktypecode"), line("expdate"), line("batchid")},
                    [Is].EqualTo({"260400001", "2026-04-01", 1, 1, "20271231", "101_20271231"}))
        Assert.That({line("qty"), line("rate"), line("amount"), line("drcrsign"), line("iscancel")}, [Is].EqualTo({4, 10.3333, 41.33, 1, 0}))
        Assert.That(line("sysbatchid"), Does.StartWith("101_"))
        Dim batch As DataRow = Rows("select * from ictraninw where sysbatchid='" & line("sysbatchid").ToString & "'").Rows(0)
        ' The batch cost rate is amount over quantity, 41.33 / 4 = 10.3325, not the typed 10.3333;
        ' the item's own costrate takes the same value.
        Assert.That({batch("costqty"), batch("costamnt"), batch("costrate")}, [Is].EqualTo({4, 41.33, 10.3325}))
        Assert.That(Value("select costrate from icitems where itemcode=101"), [Is].EqualTo(10.3325))
        Assert.That(Grid(list).Rows.Count, [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub SaveNumbersAfterTheLargestDocumentAndTheListSelectsTheNewLine()
        ' Two earlier documents, the largest of branch 1 ending in 7 and a larger one in branch 2,
        ' show that numbering follows only the saving branch.
        AddLine(1, "260400007", 101, 1, 1, 1, "", "S7")
        AddLine(2, "260400050", 101, 11, 1, 1, "", "S8")
        Dim list As ICUpdtOP = OpenList()
        Expect(Sub(f)
                   Fill(f, "101", "2", "5")
                   Save(f)
               End Sub)
        Ctl(Of Button)(list, "BAdd").PerformClick()
        Assert.That(Rows("select vochno from ictran where brancode=1 order by vochno").Rows.Cast(Of DataRow).Select(Function(r) r(0)),
                    [Is].EqualTo({"260400007", "260400008"}))
        ' The list reloads after the save and selects exactly one cell, on the new document's row,
        ' wherever its sort order puts it.
        Dim rowOfNew As Integer = Array.IndexOf(Docs(list), "260400008")
        Assert.That(Grid(list).SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex), [Is].EqualTo({rowOfNew}))
    End Sub

    <Test>
    Public Sub EditShowsTheLineAndSavesItInPlace()
        ' The line is stored with location 2 and stock type 2 so the combos must show the stored
        ' values, not their defaults.
        AddLine(1, "260400001", 101, 2, 10, 12.5, "20271231", "S1")
        Sql("update ictran set stocktypecode=2, itembatchno='B1', mrprate=20")
        Dim list As ICUpdtOP = OpenList()
        Dim shown As String = ""
        Expect(Sub(f)
                   shown = String.Join("|", {"itemcode", "itembatchno", "mrprate", "batchid", "sysbatchid", "qty", "rate", "AMOUNT"}.Select(Function(n) Box(f, n).Text)) &
                           "|" & Format(Ctl(Of DateTimePicker)(f, "expdate").Value, "yyyyMMdd") &
                           "|" & Ctl(Of ComboBox)(f, "locadesc").Text & "|" & Ctl(Of ComboBox)(f, "stocktypedesc").Text
                   Box(f, "qty").Text = "20"
                   Save(f)
               End Sub)
        Ctl(Of Button)(list, "BEdt").PerformClick()
        ' Every field comes back from the stored line: amount 10 × 12.5 = 125, expiry 20271231,
        ' location 2 shown as Shop Floor and stock type 2 as Damaged.
        Assert.That(shown, [Is].EqualTo("101|B1|20|101_20271231|S1|10|12.5|125|20271231|Shop Floor|Damaged"))
        Dim line As DataRow = Rows("select * from ictran").Rows.Cast(Of DataRow).Single
        ' Editing rewrites the same row: one line remains, its system batch S1 is kept, and the
        ' amount follows the new quantity, 20 × 12.5 = 250.
        Assert.That({line("qty"), line("amount"), line("sysbatchid"), line("locacode"), line("stocktypecode")}, [Is].EqualTo({20, 250, "S1", 2, 2}))
        Dim batch As DataRow = Rows("select * from ictraninw where sysbatchid='S1'").Rows.Cast(Of DataRow).Single
        ' The batch totals are replaced by the edited line rather than added to, so costqty is 20,
        ' not 10 + 20.
        Assert.That({batch("costqty"), batch("costamnt"), batch("costrate")}, [Is].EqualTo({20, 250, 12.5}))
        Assert.That(Value("select costrate from icitems where itemcode=101"), [Is].EqualTo(12.5))
    End Sub

    <Test>
    Public Sub SaveRefusesAnIncompleteEntryAndWritesNothing()
        Dim f As ICUpdtOPupd = OpenEntry()
        ' The cases build on each other: each one repairs the fault left by the one before and
        ' breaks the next field, so exactly one check fails per save.
        Dim cases As New List(Of Action) From {
            Sub() Fill(f, "0", "1", "1"),
            Sub()
                Fill(f, "101", "1", "1")
                Ctl(Of ComboBox)(f, "locadesc").SelectedIndex = -1
            End Sub,
            Sub()
                Ctl(Of ComboBox)(f, "locadesc").SelectedIndex = 0
                Ctl(Of ComboBox)(f, "stocktypedesc").SelectedIndex = -1
            End Sub,
            Sub()
                Ctl(Of ComboBox)(f, "stocktypedesc").SelectedIndex = 0
                Box(f, "qty").Text = "0"
            End Sub,
            Sub() Fill(f, "101", "1", "-1")}
        For Each setUp As Action In cases
            setUp()
            ' Each refusal shows a message box, and the queued OK answers it so that Save returns.
            Expect(Press("OK"))
            Save(f)
        Next
        ' The messages arrive in the order the form checks them: item, location, stock type,
        ' quantity, then the negative rate that makes the value negative.
        Assert.That(Messages, [Is].EqualTo({"Invalid Item, Document cannot be Saved!",
                                            "Invalid Location, Document cannot be Saved!",
                                            "Invalid Stock Type, Document cannot be Saved!",
                                            "Zero or Negative Quantity is not acceptable, Document cannot be Saved!",
                                            "Negative Value is not acceptable, Document cannot be Saved!"}))
        Assert.That(Rows("select * from ictran").Rows.Count, [Is].EqualTo(0))
        ' A refused save leaves the dialog open and writes no line.
        Assert.That(f.Visible, [Is].True)
    End Sub

    <Test>
    Public Sub ItemLookupByButtonAndF2FillsThePickedItem()
        Dim f As ICUpdtOPupd = OpenEntry()
        Expect(Pick("itemcode", "103"), Pick("itemcode", "102"))
        Ctl(Of Button)(f, "h_itemcode").PerformClick()
        Dim first As String = String.Join("|", {"itemcode", "itemdesc", "pkngunit", "itemexpiry"}.Select(Function(n) Box(f, n).Text))
        ' Calls the protected OnKeyDown through reflection to raise KeyDown with F2 as if it were
        ' pressed in the item code box.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box(f, "itemcode"), {New KeyEventArgs(Keys.F2)})
        Dim second As String = String.Join("|", {"itemcode", "itemdesc", "pkngunit", "itemexpiry"}.Select(Function(n) Box(f, n).Text))
        ' Both lookups fill the description, unit and expiry flag of the picked item, and the
        ' second pick overwrites the first.
        Assert.That({first, second}, [Is].EqualTo({"103|O'Brien Gauze Roll|ROL|N", "102|Cough Syrup 100ml|BTL|Y"}))
    End Sub

    <Test>
    Public Sub LeavingTheItemCodeShowsTheItemOrRefusesAnUnknownCode()
        Dim f As ICUpdtOPupd = OpenEntry()
        ' Moving focus away from the item code is what runs the lookup, so each code is typed with
        ' the box focused and then focus moves to qty.
        Box(f, "itemcode").Focus()
        Box(f, "itemcode").Text = "102"
        Box(f, "qty").Focus()
        Assert.That(String.Join("|", {"itemdesc", "pkngunit", "itemexpiry"}.Select(Function(n) Box(f, n).Text)), [Is].EqualTo("Cough Syrup 100ml|BTL|Y"))
        Box(f, "itemcode").Focus()
        Box(f, "itemcode").Text = "999"
        Expect(Press("OK"))
        Box(f, "qty").Focus()
        ' Pumps the message loop for about half a second so that the refusal raised after leaving
        ' the box is shown and answered before Messages is read.
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Next
        Assert.That(Messages, [Is].EqualTo({"Invalid Code, Please re-enter correct one!"}))
        Assert.That(Box(f, "itemdesc").Text, [Is].Empty)
        Box(f, "itemcode").Text = "0"
    End Sub

    <Test>
    Public Sub BatchLookupFillsTheBatchAndSaveAddsToIt()
        AddLine(1, "260400001", 101, 1, 10, 12.5, "20271231", "SB7")
        Sql("update ictran set itembatchno='B7', mrprate=20")
        ' Two batches share the number B7: one in branch 2 at MRP 99 and the branch-1 batch SB7
        ' with 10 at 12.5, so the lookup must keep only the entry's branch.
        Sql("insert into ictraninw(brancode,itemcode,itembatchno,mrprate,expdate,batchid,sysbatchid,costqty,costrate,costamnt) " &
            "values(2,101,'B7',99,'20291231','101_20291231','SB9',1,1,1),(1,101,'B7',20,'20271231','101_20271231','SB7',10,12.5,125)")
        Dim f As ICUpdtOPupd = OpenEntry()
        ' Rate is typed as 0 so that the rate shown afterwards can only have come from the picked
        ' batch's costrate.
        Fill(f, "101", "5", "0")
        Dim offered As String() = Nothing
        Expect(Sub(help)
                   offered = Ctl(Of DataGridView)(help, "HelpGrid").Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("itembatchno").Value.ToString).ToArray
                   Pick("itembatchno", "B7")(help)
               End Sub)
        Ctl(Of Button)(f, "h_itembatchno").PerformClick()
        Assert.That(offered, [Is].EqualTo({"B7"}))
        Dim shown As String = String.Join("|", {"mrprate", "batchid", "sysbatchid", "rate", "AMOUNT"}.Select(Function(n) Box(f, n).Text)) &
                              "|" & Format(Ctl(Of DateTimePicker)(f, "expdate").Value, "yyyyMMdd")
        ' The picked batch fills MRP, batch ids, expiry and rate 12.5, and the amount becomes 5 ×
        ' 12.5 = 62.5.
        Assert.That(shown, [Is].EqualTo("20|101_20271231|SB7|12.5|62.5|20271231"))
        Save(f)
        Dim batch As DataRow = Rows("select * from ictraninw where sysbatchid='SB7'").Rows.Cast(Of DataRow).Single
        ' Saving into an existing batch adds to it: 10 + 5 = 15 in quantity, 125 + 62.5 = 187.5 in
        ' amount, and the rate stays 187.5 / 15 = 12.5.
        Assert.That({batch("costqty"), batch("costamnt"), batch("costrate")}, [Is].EqualTo({15, 187.5, 12.5}))
    End Sub

    <Test>
    Public Sub ExpiryUpdatesTheBatchIdAndThePickedDateComesBackAsyyyyMMdd()
        Dim f As ICUpdtOPupd = OpenEntry()
        Box(f, "itemcode").Text = "102"
        Ctl(Of DateTimePicker)(f, "expdate").Value = #3/15/2028#
        ' Changing the expiry rebuilds batchid from the item code and the new date as yyyyMMdd.
        Assert.That(Box(f, "batchid").Text, [Is].EqualTo("102_20280315"))
        Box(f, "expdate1").Text = "20270115"
        Dim opened As Date
        Expect(Sub(d)
                   opened = Ctl(Of DateTimePicker)(d, "PickDate").Value.Date
                   Ctl(Of DateTimePicker)(d, "PickDate").Value = #2/29/2028#
                   Ctl(Of Button)(d, "cmdOK").PerformClick()
               End Sub)
        ' PerformClick raises Click only on a button that can be selected, so the button is made
        ' visible first.
        Ctl(Of Button)(f, "h_expdate").Visible = True
        Ctl(Of Button)(f, "h_expdate").PerformClick()
        ' ADPickDate opens on the date only when sPickDate parses as yyyy-MM-dd, so this shows
        ' that the entry turned 20270115 into that form before opening it.
        Assert.That(opened, [Is].EqualTo(#1/15/2027#))
        Assert.That(Box(f, "expdate1").Text, [Is].EqualTo("20280229"))
    End Sub

    <Test>
    Public Sub EnterMovesToTheNextFieldAndCloseSavesNothing()
        Dim list As ICUpdtOP = OpenList()
        Dim entry As Func(Of Form) = Function() Application.OpenForms.OfType(Of ICUpdtOPupd).Single
        Dim focused As New List(Of String)
        ' The steps drive the dialog with keystrokes through Xdo, so Enter goes through the form's
        ' own key handling rather than a PerformClick.
        Steps(Sub() ClickInto(entry(), "qty"),
              Sub() Xdo("type 3"),
              Sub() Xdo("key Return"),
              Sub() focused.Add(entry().ActiveControl.Name),
              Sub() ClickInto(entry(), "locadesc"),
              Sub() Xdo("key Return"),
              Sub() focused.Add(entry().ActiveControl.Name),
              Sub() Tool(entry(), "cmdExt").PerformClick())
        Ctl(Of Button)(list, "BAdd").PerformClick()
        ' Enter in qty moves on to rate, and Enter in the location combo moves on to the
        ' stock-type combo.
        Assert.That(focused, [Is].EqualTo({"rate", "stocktypedesc"}))
        Assert.That(Rows("select * from ictran").Rows.Count, [Is].EqualTo(0))
    End Sub
End Class
