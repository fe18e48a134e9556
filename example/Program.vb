''' <summary>
''' The menu program's part, for opening the sales screen on its own: it sets the session values
''' and opens the form. Arguments: the access flags (1111 when none is given) and a linked invoice
''' number.
''' </summary>
Module Program

    <STAThread>
    Sub Main(ByVal args As String())
        sUserId = "ADMIN"
        sAccess = If(args.Length > 0, args(0), "1111")
        sLinkDoc = If(args.Length > 1, args(1), "")
        sMenudesc = "Counter Sales"
        sCompName = "DEMO TRADERS"
        sCompaddr = "1 MAIN ROAD"
        sCompSRBNo = "021-0000000"
        sCompemailid = "sales@example.com"
        sCompgstno = "GST-0000"
        sCompntnno = "NTN-0000"
        sBranCode = "1"
        sFormpara = "POS"
        sComponentPath = IO.Path.GetDirectoryName(Application.ExecutablePath)
        dsnCompType = "PostgreSQL"
        dsnCompStr = Configuration.ConfigurationManager.AppSettings("dsnCompStr")
        Application.Run(New POSUpdtSLSBAR)
    End Sub

End Module
