''' <summary>
''' Session values. The menu program sets the first group at login; the forms hand each other
''' the second group.
''' </summary>
Public Module Globals
    Public sComponentpath As String = ""
    Public sMenudesc As String = ""
    Public sCompName As String = ""
    Public scompnameprint As String = ""
    Public sUserId As String = ""
    ''' <summary>One flag a character: add, edit, delete, print ("1111" allows all).</summary>
    Public sAccess As String = ""
    Public sFormpara As String = ""
    Public sBranCode As String = ""
    Public sBranDesc As String = ""
    Public sYearId As String = ""
    ''' <summary>The format of date literals in queries, such as "yyyy-MM-dd".</summary>
    Public sDtQuery As String = ""
    Public sLinkDoc As String = ""
    Public sLinkBranch As String = ""
    ''' <summary>"MYSQL" opens dsnCompStr with MySqlClient.</summary>
    Public dsnCompType As String = ""
    Public dsnCompStr As String = ""

    Public sSelectedDocNo As String = ""
    ''' <summary>ADPickDate opens on it as yyyy-MM-dd and hands the pick back as yyyyMMdd.</summary>
    Public sPickDate As String = ""
    Public IsPickDate As Boolean
End Module
