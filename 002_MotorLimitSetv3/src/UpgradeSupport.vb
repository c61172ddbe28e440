''' <summary>
''' Single shared DAO engine, created when the module is first used.
''' </summary>
Module UpgradeSupport
	'===============================================================
	'Supports the DAO Database Engine
	Friend DAODBEngine_definst As DAO.DBEngine = New DAO.DBEngineClass
	'===============================================================
End Module
