''' <summary>
''' The lookup behind the ">" buttons and F2: a small dialog lists the rows of one help and hands
''' back the picked row's returnfield, or "" when it is closed without a pick.
''' </summary>
Public Module HelpFunctions
    ''' <summary>
    ''' "brancode" lists the branches, "itemcode" the items, "itembatchno" the batches in ictraninw
    ''' of the item whose code comes as value, in the branch. No caller names a form or a
    ''' condition, so formname and condition narrow nothing.
    ''' </summary>
    Public Function HelpShow(ByVal helpname As String, ByVal formname As String, ByVal value As String, ByVal returnfield As String, ByVal branch As Integer, ByVal condition As String) As String
        Dim dt As DataTable
        Select Case LCase(helpname)
            Case "brancode"
                dt = getdata(dsnCompType, dsnCompStr, "select brancode,brandesc from adbranches order by brancode")
            Case "itemcode"
                dt = getdata(dsnCompType, dsnCompStr, "select itemcode,itemdesc,pkngunit,itemexpiry from icitems order by itemdesc")
            Case "itembatchno"
                dt = getdata(dsnCompType, dsnCompStr, "select itembatchno,mrprate,expdate,batchid,sysbatchid,costqty,costrate from ictraninw " &
                             "where (iscancel is null or iscancel<=0) and brancode=@p0 and itemcode=@p1 order by expdate", branch, Val(value))
            Case Else
                Return ""
        End Select

        Dim picked As String = ""
        Dim f As New Form With {.Name = "HelpShow", .Text = "Help", .Size = New Size(600, 400), .StartPosition = FormStartPosition.CenterParent}
        Dim grid As New DataGridView With {.Name = "HelpGrid", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                           .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .DataSource = dt}
        Dim cmdOK As New Button With {.Name = "cmdOK", .Text = "&OK", .Dock = DockStyle.Bottom}
        AddHandler cmdOK.Click, Sub()
                                    If grid.CurrentRow IsNot Nothing Then picked = Trim(grid.CurrentRow.Cells(returnfield).Value.ToString)
                                    f.Close()
                                End Sub
        AddHandler grid.CellDoubleClick, Sub(sender As Object, e As DataGridViewCellEventArgs)
                                             If e.RowIndex >= 0 Then cmdOK.PerformClick()
                                         End Sub
        f.Controls.Add(grid)
        f.Controls.Add(cmdOK)
        f.AcceptButton = cmdOK
        f.ShowDialog()
        f.Dispose()
        Return picked
    End Function
End Module
