' Stand-in for the company's menu program: after its login it sets the session values from
' App.config and opens the opening-stock list.
Imports System.Configuration
Imports System.IO
Imports System.Windows.Forms
Imports GALNODEX

Module Menu
    Sub Main()
        Dim s As Specialized.NameValueCollection = ConfigurationManager.AppSettings
        dsnCompType = s("dsnCompType")
        dsnCompStr = s("dsnCompStr")
        sUserId = s("sUserId")
        sCompName = s("sCompName")
        scompnameprint = s("scompnameprint")
        sBranCode = s("sBranCode")
        sBranDesc = s("sBranDesc")
        sYearId = s("sYearId")
        sAccess = s("sAccess")
        sMenudesc = s("sMenudesc")
        sFormpara = s("sFormpara")
        sDtQuery = s("sDtQuery")
        sLinkDoc = s("sLinkDoc")
        sLinkBranch = s("sLinkBranch")
        sComponentpath = Path.GetDirectoryName(GetType(ICUpdtOP).Assembly.Location)
        Application.Run(New ICUpdtOP)
    End Sub
End Module
