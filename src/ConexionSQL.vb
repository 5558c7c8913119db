' Builds a SQL Server connection from the server and database names in Globales and opens it. Each
' AbrirConexion call replaces the connection that CerrarConexion later closes.
Imports System.Data.SqlClient

Public Class ConexionSQL
	Dim cn As SqlConnection = Nothing
	Public Function AbrirConexion()
		Dim cadenaConexion As String = ("Data Source=" + Globales.SERVER + ";Initial Catalog=" + Globales.BASE_DATOS + ";Persist Security Info=True;User ID=sa;Password=<PASSWORD>; MultipleActiveResultSets=True")
		cn = New System.Data.SqlClient.SqlConnection(cadenaConexion)
		If cn.State = ConnectionState.Closed Then
			cn.Open()
		End If
		Return (cn)
	End Function
	Public Function CerrarConexion()
		If cn IsNot Nothing AndAlso cn.State = ConnectionState.Open Then
			cn.Close()
		End If
		Return (cn)
	End Function
End Class
