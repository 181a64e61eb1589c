' Runs SQL against the database named by the "EmployeeDb" connection string, using a base class
' that holds one connection and one DataSet per instance. DBcon fills that DataSet with a query's
' rows under a table alias. DBAdapTer executes commands that return no rows.
Imports System, System.Data, System.Data.SqlClient, System.Collections

Module ServiceLayer
	Public strSql As String = ""
	Public MustInherit Class clsGeneral
        Protected conObjDB As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("EmployeeDb").ConnectionString)
		Protected dtsMyDataSet As New DataSet()
		Protected daDataAdapter As New SqlDataAdapter()
		Protected strGetAlias As String
		Public MustOverride Function DBcon(ByVal strSql As String, ByVal strGetAlias As String) As DataSet
		Public MustOverride Function DBClose() As Object
		Public MustOverride Function DBAdapTer(ByVal strSql As String) As DataSet
	End Class
	Public Class clsServiceLayerExt
		Inherits clsGeneral

		Public Overloads Overrides Function DBcon(ByVal strSql As String, ByVal strGetAlias As String) As DataSet
			Dim sDataadapter As New SqlClient.SqlDataAdapter(strSql, conObjDB)
			' Clear removes the rows from every table in the shared DataSet, including tables
			' filled under other aliases, and the same object is returned on each call.
			dtsMyDataSet.Clear()
			sDataadapter.Fill(dtsMyDataSet, strGetAlias)
			Return dtsMyDataSet
		End Function

		Public Overloads Overrides Function DBClose() As Object
			conObjDB.Close()
		End Function

		Public Overloads Overrides Function DBAdapTer(ByVal strSql As String) As DataSet
			Dim comCommand As New SqlCommand(strSql, conObjDB)
			' ExecuteNonQuery needs an open connection, and the Finally block closes it even when
			' the command throws.
			conObjDB.Open()
			Try
				comCommand.ExecuteNonQuery()
			Finally
				conObjDB.Close()
			End Try
		End Function
	End Class

End Module
