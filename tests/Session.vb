Imports System.Reflection

''' <summary>What the tests share: the menu's login, their own data, and answers to modal forms.</summary>
Public Module Session
    ''' <summary>Sets the session values as the menu stand-in does, on the MariaDB stand-in.</summary>
    Public Sub Login(Optional ByVal access As String = "1111")
        Dim port As String = If(Environment.GetEnvironmentVariable("GALNODEX_DB_PORT"), "3307")
        dsnCompType = "MYSQL"
        dsnCompStr = "server=127.0.0.1;port=" & port & ";uid=galnodex;pwd=galnodex;database=galnodex;SslMode=None"
        sUserId = "tester"
        sCompName = "Demo Traders"
        scompnameprint = "Demo Traders Pvt. Ltd."
        sBranCode = "1"
        sBranDesc = "Main Store"
        sYearId = "2026"
        sAccess = access
        sMenudesc = "Opening Stock"
        sDtQuery = "yyyy-MM-dd"
        sLinkDoc = ""
        sLinkBranch = ""
        sSelectedDocNo = ""
        sComponentpath = IO.Path.GetDirectoryName(GetType(ICUpdtOP).Assembly.Location)
        For Each table As String In {"ictran", "ictraninw", "ictrancns"}
            Sql("delete from " & table)
        Next
        Sql("update icitems set costrate=0")
    End Sub

    Public Sub Sql(ByVal query As String)
        Assert.That(exec_sql(dsnCompType, dsnCompStr, query), [Is].Empty, query)
    End Sub

    Public Function Rows(ByVal query As String) As DataTable
        Return getdata(dsnCompType, dsnCompStr, query)
    End Function

    ''' <summary>An OP line of the branch's document, with its batch.</summary>
    Public Sub AddLine(ByVal branch As Integer, ByVal docno As String, ByVal item As Integer, ByVal loca As Integer,
                       ByVal qty As Double, ByVal rate As Double, ByVal expdate As String, ByVal sysbatchid As String,
                       Optional ByVal iscancel As Integer = 0)
        Sql(String.Format(Globalization.CultureInfo.InvariantCulture,
            "insert into ictran(brancode,vochtype,vochno,itemcode,locacode,stocktypecode,expdate,batchid,sysbatchid,qty,rate,amount," &
            "itemconsprice,costamnt,drcrsign,iscancel) values({0},'OP','{1}',{2},{3},1,'{4}','{2}_{4}','{5}',{6},{7},{8},{8},{8},1,{9})",
            branch, docno, item, loca, expdate, sysbatchid, qty, rate, qty * rate, iscancel))
    End Sub

    Public Function Ctl(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    Public Function Tool(ByVal form As Form, ByVal name As String) As ToolStripItem
        Return Ctl(Of ToolStrip)(form, "ToolStrip").Items(name)
    End Function

    ''' <summary>Shows the list as the menu opens it.</summary>
    Public Function OpenList() As ICUpdtOP
        Dim list As New ICUpdtOP
        list.Show()
        Application.DoEvents()
        Return list
    End Function

    Public Function Grid(ByVal list As Form) As DataGridView
        Return Ctl(Of DataGridView)(list, "FindGrid")
    End Function

    ''' <summary>The text of a message box, which Mono draws rather than holds in a control.</summary>
    Public Function MessageOf(ByVal box As Form) As String
        Dim field As FieldInfo = box.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(field Is Nothing, "", CStr(field.GetValue(box)))
    End Function

    ''' <summary>Clicks the button of that text on the form.</summary>
    Public Function Press(ByVal answer As String) As Action(Of Form)
        Return Sub(f As Form)
                   For Each b As Button In f.Controls.OfType(Of Button)()
                       If b.Text.Replace("&", "") = answer Then b.PerformClick() : Exit Sub
                   Next
                   Assert.Fail("no button " & answer & " on " & f.Text)
               End Sub
    End Function

    ''' <summary>The messages of the message boxes that Expect answered.</summary>
    Public Messages As New List(Of String)

    ''' <summary>
    ''' Hands each modal form that opens from now on, in turn, to the next handler, from a timer
    ''' that ticks inside the modal loop; records the text of each message box.
    ''' </summary>
    Public Sub Expect(ByVal ParamArray handlers() As Action(Of Form))
        Dim queue As New Queue(Of Action(Of Form))(handlers)
        Dim seen As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim timer As New Timer With {.Interval = 100}
        Messages.Clear()
        AddHandler timer.Tick,
            Sub()
                Dim opened As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso Not seen.Contains(f))
                If opened Is Nothing Then Exit Sub
                seen.Add(opened)
                If opened.GetType.Name = "MessageBoxForm" Then Messages.Add(MessageOf(opened))
                Dim handler As Action(Of Form) = queue.Dequeue()
                If queue.Count = 0 Then timer.Stop()
                handler(opened)
            End Sub
        timer.Start()
    End Sub
End Module
