' Stand-in for the DAO COM library's database engine (DAO.DBEngine / DAO.DBEngineClass), which
' cannot be had off Windows. UpgradeSupport creates one engine and nothing calls it.
Namespace DAO
    Public Interface DBEngine
    End Interface

    Public Class DBEngineClass
        Implements DBEngine
    End Class
End Namespace
