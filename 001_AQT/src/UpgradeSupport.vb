' Holds a single DAO DBEngine instance, shared across the program through this module.
Option Strict Off
Option Explicit On

Module UpgradeSupport

	Friend DAODBEngine_definst As New DAO.DBEngine

End Module
