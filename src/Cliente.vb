''' <summary>
''' One client of TbaCliente as the client screens show and save it.
''' </summary>
Public Class Cliente
	Public IdCliente As Integer
	Public RFC As String
	Public DescripcionCliente As String
	Public RegimenCapital As String
	Public RazonSocial As String
	Public Direccion As String
	Public NumInt As String
	Public NumExt As String
	Public Ciudad As String
	Public Estado As String
	Public Pais As String
	Public Municipio As String
	Public Colonia As String
	Public CodigoPostal As String
	Public Telefono As String
	Public CtaBancaria As String
	Public Banco As String
	Public MetodoPago As String
	Public RegimenFiscal As String
End Class
