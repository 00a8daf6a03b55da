' Keeps one DAO database engine instance that the whole assembly can share.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Module UpgradeSupport
	Friend DAODBEngine_definst As New DAO.DBEngine

End Module
