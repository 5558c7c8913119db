''' <summary>
''' The header of TbaFacturacionServiciosDetallada as FormFacturacion fills it, and one of its
''' detail lines at a time as GeneraFactura stores the grid.
''' </summary>
Public Class Factura
	Public IdFacturacionServicioDetallada As Integer
	Public IdCliente As Integer
	Public cliente As String
	Public Fecha As Date
	Public SubTotal As Decimal
	Public Iva As Decimal
	Public Total As Decimal
	Public Saldo As Decimal
	Public Condicion As String
	Public ManIva As Boolean
	Public ManRetISR As Boolean
	Public ManRetIva As Boolean
	Public c_UsoCFDI As String
	Public c_FormaPago As String
	Public c_metodoPago As String
	Public IdInmueble As Integer
	Public c_Moneda As String
	Public TipoC As Decimal

	Public Cantidad As Decimal
	Public Concepto As String
	Public Precio As Decimal
	Public Importe As Decimal
	Public Impuesto As Decimal
	Public ClaveProdServ As String
	Public Unidad As String
End Class
