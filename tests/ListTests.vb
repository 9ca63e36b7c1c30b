Imports System.Reflection

''' <summary>The opening-stock list, ICUpdtOP, as the menu opens it.</summary>
<TestFixture>
Public Class ListTests
    Inherits FormTest

    ''' <summary>Three live OP lines of branch 1, one cancelled, one of branch 2 and one purchase.</summary>
    Private Sub AddLines()
        ' The branch-1 OP lines total 10 + 4 + 2 = 16 in quantity and 125 + 120 + 100 = 345 in
        ' amount; the cancelled, branch-2 and purchase lines must stay out of both.
        AddLine(1, "260400001", 101, 1, 10, 12.5, "20271231", "S1")
        AddLine(1, "260400002", 103, 2, 4, 30, "20250101", "S3")
        AddLine(1, "260400003", 102, 1, 2, 50, "", "S2")
        AddLine(1, "260400004", 101, 1, 100, 1, "20271231", "S4", iscancel:=1)
        AddLine(2, "260400001", 102, 11, 7, 10, "20280101", "S9")
        ' The purchase line uses item 101 and system batch S1, the same as the first OP line,
        ' which the delete test needs.
        AddLine(1, "P1", 101, 1, 99, 1, "20271231", "S1", vochtype:="PUR")
    End Sub

    Private Function Total(ByVal list As Form, ByVal name As String) As Double
        ' Val reads the leading number of the total box, so a blank box counts as 0.
        Return Val(Ctl(Of TextBox)(list, name).Text)
    End Function

    ''' <summary>The list shows branch 2: its name, its locations, its one line and its total.</summary>
    Private Sub ListsCityBranch(ByVal list As Form)
        Assert.That(Tool(list, "cmdSwBranch").Text, [Is].EqualTo("2 - City Branch"))
        Dim locations As ComboBox = Ctl(Of ComboBox)(list, "locadesc")
        ' Switching branch reloads the location combo too, to branch 2's two locations.
        Assert.That(locations.Items.Cast(Of DataRowView).Select(Function(r) r("locadesc")), [Is].EqualTo({"City Counter", "City Godown"}))
        Assert.That(Docs(list), [Is].EqualTo({"260400001"}))
        Assert.That(Total(list, "tQTY"), [Is].EqualTo(7))
    End Sub

    Private Sub SelectDoc(ByVal list As Form, ByVal docno As String)
        ' Sets the grid's current cell on the row holding the given document, which Edit and
        ' Delete then act on.
        Grid(list).CurrentCell = Grid(list).Rows(Array.IndexOf(Docs(list), docno)).Cells(1)
    End Sub

    <Test>
    Public Sub OpensOnTheBranchLinesWithTheirTotals()
        AddLines()
        Dim list As ICUpdtOP = OpenList()
        Assert.That(list.Text, [Is].EqualTo("Opening Stock @ Demo Traders (tester) Ver. "))
        Assert.That(Tool(list, "cmdSwBranch").Text, [Is].EqualTo("1 - Main Store"))
        Assert.That(Ctl(Of ComboBox)(list, "stocktypedesc").Text, [Is].EqualTo("Saleable"))
        Assert.That(Ctl(Of ComboBox)(list, "locadesc").Items.Count, [Is].EqualTo(2))
        ' Only the three live OP lines of branch 1 are listed; the cancelled fourth document, the
        ' purchase and branch 2 are left out.
        Assert.That(Docs(list), [Is].EqualTo({"260400001", "260400003", "260400002"}))
        ' RowId numbers the rows shown from 1, whatever their document numbers.
        Assert.That(Grid(list).Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("RowId").Value), [Is].EqualTo({1, 2, 3}))
        Dim headers = Grid(list).Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray
        Assert.That(headers, [Is].SupersetOf({"Ser", "Unit", "Branch", "Doc"}))
        Assert.That(Total(list, "tQTY"), [Is].EqualTo(16))
        Assert.That(Total(list, "tamount"), [Is].EqualTo(345))
    End Sub

    <Test>
    Public Sub AccessFlagsEnableAddEditDelete()
        ' One flag a character in the order add, edit, delete, print, so "1101" enables Add and
        ' Edit and disables Delete.
        sAccess = "1101"
        Dim list As ICUpdtOP = OpenList()
        Assert.That(Ctl(Of Button)(list, "BAdd").Enabled, [Is].True)
        Assert.That(Ctl(Of Button)(list, "BEdt").Enabled, [Is].True)
        Assert.That(Ctl(Of Button)(list, "BDel").Enabled, [Is].False)
    End Sub

    <Test>
    Public Sub FiltersByItemCodeTextAndLocation()
        AddLines()
        Dim list As ICUpdtOP = OpenList()
        ' Item 101 also has a cancelled OP line and a purchase line, but only the live OP line
        ' appears.
        Ctl(Of TextBox)(list, "finditemcode").Text = "101"
        Assert.That(Docs(list), [Is].EqualTo({"260400001"}))
        Ctl(Of TextBox)(list, "finditemcode").Text = ""
        ' The filter text contains an apostrophe, so the item-text filter must still work with a
        ' quote in it.
        Ctl(Of TextBox)(list, "FindItem").Text = "O'Brien"
        Assert.That(Docs(list), [Is].EqualTo({"260400002"}))
        ' The totals follow the filtered rows: only 4 × 30 = 120 is left.
        Assert.That(Total(list, "tamount"), [Is].EqualTo(120))
        Ctl(Of TextBox)(list, "FindItem").Text = ""
        ' Shop Floor is location 2, and only the line of item 103 is stored there.
        Ctl(Of ComboBox)(list, "locadesc").Text = "Shop Floor"
        Assert.That(Docs(list), [Is].EqualTo({"260400002"}))
    End Sub

    <Test>
    Public Sub FiltersByExpiry()
        AddLines()
        Dim list As ICUpdtOP = OpenList()
        Dim expiry As ComboBox = Ctl(Of ComboBox)(list, "expirytype")
        ' Of the three lines, only the one whose expiry is already past counts as expired; the
        ' line with a blank expiry goes with the not-expired ones.
        expiry.Text = "EXPIRED"
        Assert.That(Docs(list), [Is].EqualTo({"260400002"}))
        expiry.Text = "NOT-EXPIRED"
        Assert.That(Docs(list), [Is].EqualTo({"260400001", "260400003"}))
        expiry.Text = "ALL"
        Assert.That(Docs(list).Length, [Is].EqualTo(3))
    End Sub

    <Test>
    Public Sub StockTypeAndRefreshReloadAndAnEmptyListTotalsZero()
        ' The list opens before any line exists, so the rows seen after the stock-type change
        ' prove that the change reloads from the database.
        Dim list As ICUpdtOP = OpenList()
        AddLines()
        Ctl(Of ComboBox)(list, "stocktypedesc").SelectedIndex = 1
        Assert.That(Docs(list).Length, [Is].EqualTo(3))
        Sql("delete from ictran where vochno='260400003'")
        Ctl(Of Button)(list, "btnRefresh").PerformClick()
        ' After the delete and Refresh, the total drops by the removed line's quantity: 16 − 2 =
        ' 14.
        Assert.That(Total(list, "tQTY"), [Is].EqualTo(14))
        Ctl(Of TextBox)(list, "finditemcode").Text = "999"
        Assert.That(Docs(list), [Is].Empty)
        ' A filter that matches nothing leaves both totals at 0 instead of blank.
        Assert.That(Total(list, "tQTY"), [Is].EqualTo(0))
        Assert.That(Total(list, "tamount"), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub SwitchBranchListsThePickedBranch()
        AddLines()
        Dim list As ICUpdtOP = OpenList()
        Expect(Pick("brancode", "2"))
        Tool(list, "cmdSwBranch").PerformClick()
        ListsCityBranch(list)
    End Sub

    <Test>
    Public Sub SwitchBranchClosedWithoutAPickKeepsTheBranch()
        AddLines()
        Dim list As ICUpdtOP = OpenList()
        ' Closing the help without a pick makes HelpShow return "", and the list must keep branch
        ' 1 and its rows.
        Expect(Sub(f) f.Close())
        Tool(list, "cmdSwBranch").PerformClick()
        Assert.That(Opened, [Is].EqualTo({"HelpShow"}))
        Assert.That(Tool(list, "cmdSwBranch").Text, [Is].EqualTo("1 - Main Store"))
        Assert.That(Docs(list).Length, [Is].EqualTo(3))
    End Sub

    <Test>
    Public Sub ALinkedStartOpensOnTheLinkedBranch()
        AddLines()
        ' A linked document with a linked branch makes the list open on that branch instead of the
        ' session's branch 1.
        sLinkDoc = "260400001"
        sLinkBranch = "2"
        Dim list As ICUpdtOP = OpenList()
        ListsCityBranch(list)
    End Sub

    <Test>
    Public Sub DeleteCancelsTheLineAndRebuildsItsBatch()
        AddLines()
        ' These extra lines, an adjustment of 5 at 20 and a sale of 3 at 20, share batch S1 so
        ' that the rebuilt batch totals can be checked.
        AddLine(1, "A1", 101, 1, 5, 20, "20271231", "S1", vochtype:="ADJ")
        AddLine(1, "X1", 101, 1, 3, 20, "20271231", "S1", vochtype:="SAL")
        AddLine(1, "260400001", 101, 1, 6, 10, "20281231", "S5")
        Dim list As ICUpdtOP = OpenList()
        ' Document 260400001 now has two rows, so the row is picked by its system batch S1 instead
        ' of by document number.
        Grid(list).CurrentCell = Grid(list).Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("SysBatchId").Value.ToString = "S1").Cells(1)
        Expect(Press("Yes"), Press("OK"))
        Ctl(Of Button)(list, "BDel").PerformClick()
        Assert.That(Messages, [Is].EqualTo({"Are You Sure, Delete this Entry?", "Entry Cancelled Seccessfully!"}))
        ' Cancelling marks only the picked line; the other line of the same document, on S5, stays
        ' live.
        Assert.That(Rows("select concat(sysbatchid,'=',iscancel) from ictran where vochno='260400001' and brancode=1 order by 1").Rows.Cast(Of DataRow).Select(Function(r) r(0)),
                    [Is].EqualTo({"S1=1", "S5=0"}))
        Dim batch As DataTable = Rows("select costqty,costamnt,costrate from ictraninw where sysbatchid='S1'")
        Assert.That(batch.Rows.Count, [Is].EqualTo(1))
        ' The rebuilt S1 counts the purchase and the adjustment, 99 + 5 = 104 and 99 + 100 = 199;
        ' the cancelled line and the sale add nothing.
        Assert.That(batch.Rows(0)("costqty"), [Is].EqualTo(104))
        Assert.That(batch.Rows(0)("costamnt"), [Is].EqualTo(199))
        ' The rate is 199 / 104 = 1.91346…, rounded to four places.
        Assert.That(batch.Rows(0)("costrate"), [Is].EqualTo(1.9135))
        Assert.That(Docs(list), [Is].EqualTo({"260400001", "260400003", "260400002"}))
    End Sub

    <Test>
    Public Sub DeleteAnsweredNoChangesNothing()
        AddLines()
        Dim list As ICUpdtOP = OpenList()
        SelectDoc(list, "260400001")
        Expect(Press("No"))
        Ctl(Of Button)(list, "BDel").PerformClick()
        ' Answering No leaves only the line that the fixture created as cancelled.
        Assert.That(Rows("select * from ictran where iscancel=1").Rows.Count, [Is].EqualTo(1))
        Assert.That(Docs(list).Length, [Is].EqualTo(3))
    End Sub

    <Test>
    Public Sub ABatchInUseCannotBeEditedOrDeleted()
        AddLines()
        ' A live ictrancns row on S1 marks the batch as used, which blocks both Delete and Edit on
        ' lines of that batch.
        Sql("insert into ictrancns(sysbatchid,iscancel) values('S1',0)")
        Dim list As ICUpdtOP = OpenList()
        SelectDoc(list, "260400001")
        ' Each blocked action shows one message, so one OK is queued for each.
        Expect(Press("OK"), Press("OK"))
        Ctl(Of Button)(list, "BDel").PerformClick()
        Ctl(Of Button)(list, "BEdt").PerformClick()
        Assert.That(Messages, [Is].EqualTo({"Item - System Batch is in used, cannot edit/delete this Record",
                                             "Item - System Batch is in used, cannot edit/delete this Record"}))
        Assert.That(Rows("select * from ictran where iscancel=1").Rows.Count, [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub EditOpensTheLineAndSelectsItsDocumentAfter()
        AddLines()
        Dim list As ICUpdtOP = OpenList()
        SelectDoc(list, "260400003")
        Dim shown As String = ""
        Expect(Sub(f)
                   shown = Ctl(Of TextBox)(f, "docno").Text & " " & Ctl(Of TextBox)(f, "itemcode").Text & " " & Ctl(Of TextBox)(f, "qty").Text
                   Tool(f, "cmdExt").PerformClick()
               End Sub)
        ' The handler closes the entry with cmdExt, so nothing is saved, yet the list still
        ' reloads.
        Ctl(Of Button)(list, "BEdt").PerformClick()
        Assert.That(Opened, [Is].EqualTo({"ICUpdtOPupd"}))
        Assert.That(shown, [Is].EqualTo("260400003 102 2"))
        ' After the edit, the edited document's row, second in the list's order, is the only
        ' selected one.
        Assert.That(Grid(list).SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex), [Is].EqualTo({1}))
    End Sub

    <Test>
    Public Sub DoubleClickEditsWhileEditIsAllowed()
        AddLines()
        Dim list As ICUpdtOP = OpenList()
        SelectDoc(list, "260400001")
        ' Calls the protected OnCellDoubleClick through reflection to raise the grid's
        ' double-click on row 0 as a mouse would.
        Dim doubleClick As MethodInfo = GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        Expect(Sub(f) f.Close())
        doubleClick.Invoke(Grid(list), {New DataGridViewCellEventArgs(1, 0)})
        Assert.That(Opened, [Is].EqualTo({"ICUpdtOPupd"}))
        list.Close()
        StopExpect()
        ' With edit off ("1011"), the same double-click must not open the entry dialog.
        sAccess = "1011"
        list = OpenList()
        Expect()
        doubleClick.Invoke(Grid(list), {New DataGridViewCellEventArgs(1, 0)})
        Assert.That(Opened.Count, [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub PreviewHandsTheGridAsHtml()
        AddLines()
        Dim list As ICUpdtOP = OpenList()
        Expect(Sub(f) f.Close())
        Tool(list, "cmdPrvw").PerformClick()
        Assert.That(Opened, [Is].EqualTo({"ShowHTMLRpt"}))
        ' Calls the private ConvertToHtml directly so that the report HTML can be checked without
        ' reading it from the browser.
        Dim html As String = CStr(GetType(ICUpdtOP).GetMethod("ConvertToHtml", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, Nothing))
        Assert.That(html, Does.Contain("<td align='center' valign='top' style='border: solid 1px blue;'>Doc</td>"))
        ' The expiry-flag column is left out of the report even though the grid holds it.
        Assert.That(html, Does.Not.Contain(">ItemExpiry<"))
        Assert.That(html, Does.Contain(">125.00</td>"))
        ' The report's total row carries the same quantity and amount totals as the list, 16 and
        ' 345.
        Assert.That(html, Does.Contain("Total : </td><td align='left' valign='top' style='border: solid 1px blue;'>16</td>"))
        Assert.That(html, Does.Contain(">345</td>"))
        Assert.That(html, Does.Contain("Printed On: ").And.Contain(" - tester</span>"))
    End Sub

    <Test>
    Public Sub EnterMovesToTheNextFieldAndCloseCloses()
        ' Created directly and run through Application.Run so that a real message loop handles the
        ' keystrokes, and cmdExt ends that loop.
        Dim list As New ICUpdtOP
        Dim focused As New List(Of String)
        Steps(Sub() ClickInto(list, "finditemcode"),
              Sub() Xdo("key Return"),
              Sub() focused.Add(list.ActiveControl.Name),
              Sub() ClickInto(list, "stocktypedesc"),
              Sub() Xdo("key Return"),
              Sub() focused.Add(list.ActiveControl.Name),
              Sub() Tool(list, "cmdExt").PerformClick())
        Application.Run(list)
        ' Enter moves from the item-code filter to the stock-type combo, then on to the expiry
        ' combo.
        Assert.That(focused, [Is].EqualTo({"stocktypedesc", "expirytype"}))
        ' Closing through cmdExt disposes the list, which ends Application.Run.
        Assert.That(list.IsDisposed, [Is].True)
    End Sub
End Class
