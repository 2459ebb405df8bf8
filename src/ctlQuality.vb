' Declares the ctlQuality class, which has no members of its own.
Imports System.Data.SqlClient
Imports TelvaRaCommon
Imports CustCommon
Imports TelvaRaCommon.MSSqlHelper

Public Class ctlQuality

End Class
