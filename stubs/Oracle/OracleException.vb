' Stand-in for Oracle.ManagedDataAccess.Client.OracleException (the Oracle.ManagedDataAccess
' package), built into BMDUtil: the type modCommon.IsTimeoutException tests an error against.
Namespace Global.Oracle.ManagedDataAccess.Client

    Public Class OracleException
        Inherits Data.Common.DbException

        Public Sub New(Message As String)
            MyBase.New(Message)
        End Sub
    End Class

End Namespace
