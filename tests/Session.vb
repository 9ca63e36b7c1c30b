Imports System.Reflection

''' <summary>What the tests share: the menu's login, their own data, and answers to modal forms.</summary>
Public Module Session
    ''' <summary>Sets the session values as the menu stand-in does, on the MariaDB stand-in.</summary>
    Public Sub Login()
        Dim port As String = If(Environment.GetEnvironmentVariable("GALNODEX_DB_PORT"), "3307")
        dsnCompType = "MYSQL"
        dsnCompStr = "server=127.0.0.1;port=" & port & ";uid=galnodex;pwd=galnodex;database=galnodex;SslMode=None"
        sUserId = "tester"
        sCompName = "Demo Traders"
        scompnameprint = "Demo Traders Pvt. Ltd."
        sBranCode = "1"
        sBranDesc = "Main Store"
        sYearId = "2026"
        sAccess = "1111"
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

    ''' <summary>A line of the branch's document, with its batch; OP unless a type is named.</summary>
    Public Sub AddLine(ByVal branch As Integer, ByVal docno As String, ByVal item As Integer, ByVal loca As Integer,
                       ByVal qty As Double, ByVal rate As Double, ByVal expdate As String, ByVal sysbatchid As String,
                       Optional ByVal iscancel As Integer = 0, Optional ByVal vochtype As String = "OP")
        Sql(String.Format(Globalization.CultureInfo.InvariantCulture,
            "insert into ictran(brancode,vochtype,vochno,itemcode,locacode,stocktypecode,expdate,batchid,sysbatchid,qty,rate,amount," &
            "itemconsprice,costamnt,drcrsign,iscancel) values({0},'{10}','{1}',{2},{3},1,'{4}','{2}_{4}','{5}',{6},{7},{8},{8},{8},1,{9})",
            branch, docno, item, loca, expdate, sysbatchid, qty, rate, qty * rate, iscancel, vochtype))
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

    Public Function Grid(ByVal form As Form) As DataGridView
        Return Ctl(Of DataGridView)(form, "FindGrid")
    End Function

    ''' <summary>The document numbers of the list's rows, in order.</summary>
    Public Function Docs(ByVal list As Form) As String()
        Return Grid(list).Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("DocNo").Value.ToString).ToArray
    End Function

    ''' <summary>The text of a message box, which Mono draws rather than holds in a control.</summary>
    Public Function MessageOf(ByVal box As Form) As String
        Dim field As FieldInfo = box.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(field Is Nothing, "", CStr(field.GetValue(box)))
    End Function

    ''' <summary>Clicks the button of that text on the form.</summary>
    Public Function Press(ByVal answer As String) As Action(Of Form)
        Return Sub(f As Form) f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = answer).PerformClick()
    End Function

    ''' <summary>Picks the row of the HelpShow dialog whose column holds the value.</summary>
    Public Function Pick(ByVal column As String, ByVal value As String) As Action(Of Form)
        Return Sub(f As Form)
                   Dim help As DataGridView = Ctl(Of DataGridView)(f, "HelpGrid")
                   help.CurrentCell = help.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(column).Value.ToString = value).Cells(0)
                   Ctl(Of Button)(f, "cmdOK").PerformClick()
               End Sub
    End Function

    ''' <summary>Runs xdotool, as a person types and clicks.</summary>
    Public Sub Xdo(ByVal args As String)
        Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False}).WaitForExit()
    End Sub

    Public Sub ClickInto(ByVal form As Form, ByVal field As String)
        Dim box As Control = Ctl(Of Control)(form, field)
        Dim p As Point = box.PointToScreen(New Point(box.Width \ 2, box.Height \ 2))
        Xdo("mousemove --sync " & p.X & " " & p.Y & " click 1")
    End Sub

    ''' <summary>
    ''' Runs the steps one a tick of a timer, so that the keys of one step go through the running
    ''' message loop (Application.DoEvents skips ProcessCmdKey) before the next step looks.
    ''' </summary>
    Public Sub Steps(ByVal ParamArray actions() As Action)
        Dim queue As New Queue(Of Action)(actions)
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   If queue.Count = 1 Then timer.Dispose()
                                   Post(queue.Dequeue())
                               End Sub
        timer.Start()
    End Sub

    Private poster As Control

    ''' <summary>
    ''' Runs the action from the message loop once the timer's tick has returned: Mono fires no
    ''' tick while one runs, so a modal form that the action opens still gets its answers.
    ''' </summary>
    Private Sub Post(ByVal action As Action)
        If poster Is Nothing Then poster = New Control : poster.CreateControl()
        poster.BeginInvoke(Sub()
                               Try
                                   action()
                               Catch ex As Exception
                                   Abandon(ex.ToString)
                               End Try
                           End Sub)
    End Sub

    ''' <summary>The names of the modal forms that opened since the test began, and the texts of its message boxes.</summary>
    Public Opened As New List(Of String), Messages As New List(Of String), Failures As New List(Of String)
    Private watch As Timer

    ''' <summary>
    ''' Hands each modal form that opens from now on, in turn, to the next handler, from a timer
    ''' that ticks inside the modal loop. One that opens after the last handler is closed and fails the test.
    ''' </summary>
    Public Sub Expect(ByVal ParamArray handlers() As Action(Of Form))
        Dim queue As New Queue(Of Action(Of Form))(handlers)
        Dim seen As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        StopExpect()
        watch = New Timer With {.Interval = 100}
        AddHandler watch.Tick,
            Sub()
                Dim newForm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso Not seen.Contains(f))
                If newForm Is Nothing Then Exit Sub
                seen.Add(newForm)
                Opened.Add(If(newForm.Name = "", newForm.GetType.Name, newForm.Name))
                If newForm.GetType.Name = "MessageBoxForm" Then Messages.Add(MessageOf(newForm))
                If queue.Count = 0 Then
                    Abandon("unexpected " & Opened.Last & " " & MessageOf(newForm))
                Else
                    Dim handler As Action(Of Form) = queue.Dequeue()
                    Post(Sub() handler(newForm))
                End If
            End Sub
        watch.Start()
    End Sub

    ''' <summary>Records the failure and closes every form, so that no loop waits on.</summary>
    Private Sub Abandon(ByVal failure As String)
        Failures.Add(failure)
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse.ToList()
            f.Close()
        Next
    End Sub

    Public Sub StopExpect()
        If watch IsNot Nothing Then watch.Dispose()
        watch = Nothing
    End Sub
End Module

''' <summary>Each test logs in afresh; what it left open is closed, and a failure inside a modal form fails it.</summary>
Public MustInherit Class FormTest
    Shared Sub New()
        AddHandler Application.ThreadException, Sub(sender, e) Failures.Add(e.Exception.ToString)
    End Sub

    <SetUp>
    Public Sub Begin()
        Login()
        Opened.Clear()
        Messages.Clear()
        Failures.Clear()
    End Sub

    <TearDown>
    Public Sub Finish()
        Expect()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        StopExpect()
        Assert.That(Failures, [Is].Empty)
    End Sub
End Class
