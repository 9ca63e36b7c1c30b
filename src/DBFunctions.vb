Imports System.Text.RegularExpressions
Imports MySql.Data.MySqlClient
''' <summary>
''' The database functions the forms call. dsnCompType "MYSQL" opens dsnCompStr with MySqlClient;
''' it is the only type served here (MariaDB stands in for the company's SQL Server). The forms
''' write SQL Server's isnull(a,b) and len(x): each query goes to MySQL as ifnull(a,b) and
''' char_length(x).
''' </summary>
Public Module DBFunctions
    Private Function Dialect(ByVal dsnType As String, ByVal query As String) As String
        If UCase(Trim(dsnType)) <> "MYSQL" Then Return query
        query = Regex.Replace(query, "\bisnull\s*\(", "ifnull(", RegexOptions.IgnoreCase)
        Return Regex.Replace(query, "\blen\s*\(", "char_length(", RegexOptions.IgnoreCase)
    End Function

    ''' <summary>The query's rows. Values are handed in as @p0, @p1 and so on.</summary>
    Public Function getdata(ByVal dsnType As String, ByVal dsnStr As String, ByVal query As String, ByVal ParamArray values() As Object) As DataTable
        Dim dt As New DataTable
        Using cn As New MySqlConnection(dsnStr), da As New MySqlDataAdapter(Dialect(dsnType, query), cn)
            For i As Integer = 0 To values.Length - 1
                da.SelectCommand.Parameters.AddWithValue("@p" & i, values(i))
            Next
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>The query's rows behind a leading RowId column numbered from 1.</summary>
    Public Function getdataseq(ByVal dsnType As String, ByVal dsnStr As String, ByVal query As String) As DataTable
        Dim dt As DataTable = getdata(dsnType, dsnStr, query)
        dt.Columns.Add("RowId", GetType(Integer)).SetOrdinal(0)
        For i As Integer = 0 To dt.Rows.Count - 1
            dt.Rows(i)("RowId") = i + 1
        Next
        Return dt
    End Function

    ''' <summary>The first value of the first row, and "" when there is none.</summary>
    Public Function getitem(ByVal dsnType As String, ByVal dsnStr As String, ByVal query As String) As String
        Dim dt As DataTable = getdata(dsnType, dsnStr, query)
        If dt.Rows.Count <= 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return ""
        Return CStr(dt.Rows(0)(0))
    End Function

    ''' <summary>Runs a statement; gives "" when it ran, else the error's message. Values are handed in as @p0, @p1 and so on.</summary>
    Public Function exec_sql(ByVal dsnType As String, ByVal dsnStr As String, ByVal query As String, ByVal ParamArray values() As Object) As String
        Try
            Using cn As New MySqlConnection(dsnStr), cmd As New MySqlCommand(Dialect(dsnType, query), cn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>True when a row of the table meets the condition.</summary>
    Public Function check_tranexist(ByVal dsnType As String, ByVal dsnStr As String, ByVal table As String, ByVal condition As String) As Boolean
        Return Val(getitem(dsnType, dsnStr, "select count(*) from " & table & " where " & condition)) > 0
    End Function

    ''' <summary>The branch's row, with brandesc.</summary>
    Public Function GetADBranches(ByVal brancode As String) As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select * from adbranches where brancode=@p0", Val(brancode))
    End Function

    ''' <summary>The item's row, with itemdesc, pkngunit and ItemExpiry.</summary>
    Public Function GetItems(ByVal itemcode As String) As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select * from icitems where itemcode=@p0", Val(itemcode))
    End Function

    ''' <summary>a / b, and 0 when b is 0.</summary>
    Public Function calcDiv(ByVal a As Double, ByVal b As Double) As Double
        If b = 0 Then Return 0
        Return a / b
    End Function
End Module
