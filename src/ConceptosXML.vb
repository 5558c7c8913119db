''' <summary>
''' Holds one concept line's values in public fields, which Asignar sets all at once: product and
''' unit codes, quantity, unit value, amount and discount. It also holds three parallel tax groups
''' (unsuffixed, 3 and 4), each with a base, tax, factor type, rate, tax amount, pedimento number
''' and predial account. A command id and a cadastral key complete the fields.
''' </summary>
Public Class ConceptosXML
	Public ClaveProdServ As String
	Public NoIdentificacion As String
	Public Cantidad As Decimal
	Public ClaveUnidad As String
	Public Unidad As String
	Public Descripcion As String
	Public ValorUnitario As Decimal
	Public Importe As Decimal
	Public Descuento As Decimal
	Public Base As Decimal
	Public Impuesto As String
	Public TipoFactor As String
	Public TasaOCuota As Decimal
	Public ImpuestoImporte As Decimal
	Public NumeroPedimento As String
	Public CuentaPredial As String

	''' <summary>
	''' The 3 and 4 groups repeat the unsuffixed tax fields one for one; there is no group with
	''' suffix 2.
	''' </summary>
	Public Base3 As Decimal
	Public Impuesto3 As String
	Public TipoFactor3 As String
	Public TasaOCuota3 As Decimal
	Public ImpuestoImporte3 As Decimal
	Public NumeroPedimento3 As String
	Public CuentaPredial3 As String

	Public Base4 As Decimal
	Public Impuesto4 As String
	Public TipoFactor4 As String
	Public TasaOCuota4 As Decimal
	Public ImpuestoImporte4 As Decimal
	Public NumeroPedimento4 As String
	Public CuentaPredial4 As String

	Public ClaveCatastral As String
	Public IdComanda As String


	''' <summary>
	''' Copies its 32 arguments into the fields of the same names by position, so callers must pass
	''' them in this order. Here idComanda comes before ClaveCatastral, although the fields are
	''' declared the other way round.
	''' </summary>
	Public Sub Asignar(claveProdServ As String, noIdentificacion As String, cantidad As Decimal, claveUnidad As String, unidad As String,
				 descripcion As String, valorUnitario As Decimal, importe As Decimal, descuento As Decimal, base As Decimal, impuesto As String,
				 tipoFactor As String, tasaOCuota As Decimal, impuestoImporte As Decimal, numeroPedimento As String, cuentaPredial As String,
				 base3 As Decimal, impuesto3 As String, tipoFactor3 As String, tasaOCuota3 As Decimal, impuestoImporte3 As Decimal, numeroPedimento3 As String, cuentaPredial3 As String,
				 base4 As Decimal, impuesto4 As String, tipoFactor4 As String, tasaOCuota4 As Decimal, impuestoImporte4 As Decimal, numeroPedimento4 As String, cuentaPredial4 As String,
				 idComanda As String, ClaveCatastral As String)

		' Visual Basic names ignore case, so each parameter shadows its field, and Me. is what
		' makes every left side target the field.
		Me.ClaveProdServ = claveProdServ
		Me.NoIdentificacion = noIdentificacion
		Me.Cantidad = cantidad
		Me.ClaveUnidad = claveUnidad
		Me.Unidad = unidad
		Me.Descripcion = descripcion
		Me.ValorUnitario = valorUnitario
		Me.Importe = importe
		Me.Descuento = descuento
		Me.Base = base
		Me.Impuesto = impuesto
		Me.TipoFactor = tipoFactor
		Me.TasaOCuota = tasaOCuota
		Me.ImpuestoImporte = impuestoImporte
		Me.NumeroPedimento = numeroPedimento
		Me.CuentaPredial = cuentaPredial
		Me.Base3 = base3
		Me.Impuesto3 = impuesto3
		Me.TipoFactor3 = tipoFactor3
		Me.TasaOCuota3 = tasaOCuota3
		Me.ImpuestoImporte3 = impuestoImporte3
		Me.NumeroPedimento3 = numeroPedimento3
		Me.CuentaPredial3 = cuentaPredial3
		Me.Base4 = base4
		Me.Impuesto4 = impuesto4
		Me.TipoFactor4 = tipoFactor4
		Me.TasaOCuota4 = tasaOCuota4
		Me.ImpuestoImporte4 = impuestoImporte4
		Me.NumeroPedimento4 = numeroPedimento4
		Me.CuentaPredial4 = cuentaPredial4
		Me.IdComanda = idComanda
		Me.ClaveCatastral = ClaveCatastral

	End Sub
End Class
