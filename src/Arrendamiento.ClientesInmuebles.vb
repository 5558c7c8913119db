' Loads and saves clients (TbaCliente) and property addresses (TbaInmueblesDomicilio), moving rows
' between SQL Server and WinForms grids, combo boxes and Cliente objects. Each method opens the
' shared conexion field through SQLConexion, runs its command, and on a normal return reassigns
' conexion from CerrarConexion. Grids are cleared and refilled by position, and combo boxes are
' rebound to a fresh DataTable. Save methods report success as a Boolean instead of throwing.
' Client inserts and edits run inside a transaction, while property inserts and edits do not.
Imports System.Data.SqlClient


Partial Public Class Arrendamiento
	''' <summary>
	''' Rows come from the SP_CatalogoClientes stored procedure and are added by position, so the
	''' grid needs at least seven columns ordered IdCliente, Codigo, RFC, Cliente, Direccion,
	''' Ciudad, CP. Clearing first makes a repeat call replace the rows rather than append to them.
	''' </summary>
	Public Sub catalogoClientes(gridCatalogo As DataGridView)
		conexion = SQLConexion.AbrirConexion()
		gridCatalogo.Rows.Clear()
		Dim cmd = New SqlCommand("SP_CatalogoClientes", conexion)
		cmd.CommandType = CommandType.StoredProcedure
		Using reader = cmd.ExecuteReader()
			While reader.Read()
				gridCatalogo.Rows.Add(reader("IdCliente"), reader("Codigo"), reader("RFC"), reader("Cliente"), reader("Direccion"), reader("Ciudad"), reader("CP"))
			End While
		End Using
		conexion = SQLConexion.CerrarConexion()
	End Sub
#Region "ComboBox"

	''' <summary>
	''' Binds the c_Estados catalogue with the state code as the value and the state name as the
	''' displayed text. ComboBoxCodigoPostal filters postal codes by a c_Estado value of this kind.
	''' </summary>
	Public Sub ComboBoxAllEstados(dropEstados As ComboBox)
		conexion = SQLConexion.AbrirConexion()
		' Unbinding first means the new ValueMember and DisplayMember are set while no old table
		' is bound.
		dropEstados.DataSource = Nothing
		Dim Comando As SqlCommand = New SqlCommand("select c_Estado, Estado from c_Estados", conexion)
		Dim DS_Combo As DataSet = New DataSet()
		Using DA_Combo = New SqlDataAdapter(Comando)
			DA_Combo.SelectCommand = Comando
			DA_Combo.Fill(DS_Combo)
			DA_Combo.Dispose()
			' Fill has already copied the rows into DS_Combo, so disposing the adapter and command
			' here does not empty the table bound below.
			Comando.Dispose()
			dropEstados.ValueMember = "c_Estado"
			dropEstados.DisplayMember = "Estado"
			dropEstados.DataSource = DS_Combo.Tables(0)
			' Binding a table selects its first row; resetting to -1 leaves the box empty until
			' the user picks an item.
			dropEstados.SelectedIndex = -1
		End Using
		With dropEstados
			' ListItems autocomplete matches typed text against the display names and appends the
			' rest of the first match.
			.AutoCompleteSource = AutoCompleteSource.ListItems
			.AutoCompleteMode = AutoCompleteMode.SuggestAppend
		End With
		conexion = SQLConexion.CerrarConexion()
	End Sub

	''' <summary>
	''' Follows the same binding steps as ComboBoxAllEstados, over c_RegimenFiscal, with the regime
	''' code as the value and its description as the text.
	''' </summary>
	Public Sub ComboBoxAllRegimen(dropRegimen As ComboBox)
		conexion = SQLConexion.AbrirConexion()
		dropRegimen.DataSource = Nothing
		Dim Comando As SqlCommand = New SqlCommand("select c_RegimenFiscal, Descripcion from c_RegimenFiscal", conexion)
		Dim DS_Combo As DataSet = New DataSet()
		Using DA_Combo = New SqlDataAdapter(Comando)
			DA_Combo.SelectCommand = Comando
			DA_Combo.Fill(DS_Combo)
			DA_Combo.Dispose()
			Comando.Dispose()
			dropRegimen.ValueMember = "c_RegimenFiscal"
			dropRegimen.DisplayMember = "Descripcion"
			dropRegimen.DataSource = DS_Combo.Tables(0)
			dropRegimen.SelectedIndex = -1
		End Using
		With dropRegimen
			.AutoCompleteSource = AutoCompleteSource.ListItems
			.AutoCompleteMode = AutoCompleteMode.SuggestAppend
		End With
		conexion = SQLConexion.CerrarConexion()
	End Sub


	''' <summary>
	''' Lists only postal codes whose c_Estado equals the given code. A code with no match leaves
	''' the box bound to an empty table.
	''' </summary>
	Public Sub ComboBoxCodigoPostal(dropCodigoPostal As ComboBox, c_estado As String)
		conexion = SQLConexion.AbrirConexion()
		dropCodigoPostal.DataSource = Nothing
		Dim Comando As SqlCommand = New SqlCommand("select c_codigoPostal, c_Estado from c_codigoPostal where c_Estado = @Estado", conexion)
		Comando.Parameters.AddWithValue("@Estado", c_estado)
		Dim DS_Combo As DataSet = New DataSet()
		Using DA_Combo = New SqlDataAdapter(Comando)
			DA_Combo.SelectCommand = Comando
			DA_Combo.Fill(DS_Combo)
			DA_Combo.Dispose()
			Comando.Dispose()
			' ValueMember is the state column, so SelectedValue returns the same state code for
			' every item; the chosen postal code is the item's display text.
			dropCodigoPostal.ValueMember = "c_Estado"
			dropCodigoPostal.DisplayMember = "c_codigoPostal"
			dropCodigoPostal.DataSource = DS_Combo.Tables(0)
			dropCodigoPostal.SelectedIndex = -1
		End Using
		With dropCodigoPostal
			.AutoCompleteSource = AutoCompleteSource.ListItems
			.AutoCompleteMode = AutoCompleteMode.SuggestAppend
		End With
		conexion = SQLConexion.CerrarConexion()
	End Sub
#End Region

#Region "Nuevo"
	''' <summary>
	''' Fills the passed Cliente in place from the row matching its IdCliente and returns that same
	''' object. When no row matches, the object comes back unchanged.
	''' </summary>
	Public Function GetCliente(cliente As Cliente)
		conexion = SQLConexion.AbrirConexion()
		Dim cmd As SqlCommand
		' Every column except IdCliente and RFC goes through ISNULL, so nullable text arrives as
		' '' rather than DBNull. The left join keeps clients whose regime code has no catalogue
		' entry, and for them RegimenFiscalReceptor comes back empty.
		cmd = New SqlCommand("Select IdCliente, RFC, isnull(Cliente,'') as Cliente, isnull(RegimenCapital,'') as RegimenCapital,
									isnull(RazonSocial,'') as RazonSocial, isnull(Direccion,'') as Direccion, isnull(NumInt,'') as NumInt, 
									isnull(NumExt,'') as NumExt, isnull(Ciudad,'') as Ciudad, isnull(Estado,'') as Estado, 
									isnull(Pais,'') as Pais, isnull(Municipio,'') as Municipio, isnull(Colonia,'') as Colonia, 
									isnull(CP,'') as CP, isnull(Tel,'') as Tel, isnull(CtaBancaria,'') as CtaBancaria, 
									isnull(Banco,'') as Banco, isnull(MetodoPago,'') as MetodoPago, 
									isnull(r.Descripcion,'') as RegimenFiscalReceptor
								From TbaCliente c left join c_RegimenFiscal R
									on c.RegimenFiscalReceptor = r.c_RegimenFiscal
								where IdCliente = @IdCliente", conexion)
		cmd.Parameters.AddWithValue("@IdCliente", cliente.IdCliente)
		Using reader = cmd.ExecuteReader()
			If reader.HasRows = True Then
				reader.Read()
				' A reader column lookup falls back to a case-insensitive match, so names such as
				' rFC still resolve.
				cliente.RFC = reader("rFC")
				cliente.IdCliente = reader("idCliente")
				cliente.DescripcionCliente = reader("Cliente")
				cliente.RegimenCapital = reader("regimenCapital")
				cliente.RazonSocial = reader("razonSocial")
				cliente.Direccion = reader("direccion")
				cliente.NumInt = reader("numInt")
				cliente.NumExt = reader("numExt")
				cliente.Ciudad = reader("ciudad")
				cliente.Estado = reader("estado")
				cliente.Pais = reader("pais")
				cliente.Municipio = reader("municipio")
				cliente.Colonia = reader("colonia")
				cliente.CodigoPostal = reader("CP")
				cliente.Telefono = reader("Tel")
				cliente.CtaBancaria = reader("ctaBancaria")
				cliente.Banco = reader("banco")
				cliente.MetodoPago = reader("MetodoPago")
				' RegimenFiscal receives the catalogue description, not the code stored in
				' TbaCliente.RegimenFiscalReceptor.
				cliente.RegimenFiscal = reader("RegimenFiscalReceptor")
			End If
		End Using
		conexion = SQLConexion.CerrarConexion()
		Return cliente
	End Function

	''' <summary>
	''' Inserts the client and writes the new identity back into cliente.IdCliente. Returns True
	''' after commit, or False after rolling back when any step throws.
	''' </summary>
	Public Function NuevoCliente(cliente As Cliente)
		Dim transaccion As SqlTransaction = Nothing
		Dim good As Boolean = False

		Try
			conexion = SQLConexion.AbrirConexion()
			transaccion = conexion.BeginTransaction()
			' The trailing SELECT runs in the same batch and scope, so SCOPE_IDENTITY returns this
			' insert's key rather than a key created by a trigger.
			Dim comando As New SqlCommand("INSERT INTO TbaCliente
										(RFC, Cliente, RegimenCapital, RazonSocial, Direccion, NumInt,
										NumExt, Ciudad, Estado, Pais, Municipio, Colonia, CP, Tel,
										CtaBancaria, Banco, MetodoPago, RegimenFiscalReceptor)
									VALUES 
										(@RFC, @Cliente, @RegimenCapital, @RazonSocial, @Direccion, @NumInt,
										@NumExt, @Ciudad, @Estado, @Pais, @Municipio, @Colonia, @CP, @Tel,
										@CtaBancaria, @Banco, @MetodoPago, @RegimenFiscalReceptor)
									SELECT CAST(SCOPE_IDENTITY() AS INT) as IdCliente", conexion)
			' A command on a connection with a pending local transaction must be enlisted in it,
			' or executing it throws.
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@RFC", cliente.RFC)
			comando.Parameters.AddWithValue("@Cliente", cliente.DescripcionCliente)
			comando.Parameters.AddWithValue("@RegimenCapital", cliente.RegimenCapital)
			comando.Parameters.AddWithValue("@RazonSocial", cliente.RazonSocial)
			comando.Parameters.AddWithValue("@Direccion", cliente.Direccion)
			comando.Parameters.AddWithValue("@NumInt", cliente.NumInt)
			comando.Parameters.AddWithValue("@NumExt", cliente.NumExt)
			comando.Parameters.AddWithValue("@Ciudad", cliente.Ciudad)
			comando.Parameters.AddWithValue("@Estado", cliente.Estado)
			comando.Parameters.AddWithValue("@Pais", cliente.Pais)
			comando.Parameters.AddWithValue("@Municipio", cliente.Municipio)
			comando.Parameters.AddWithValue("@Colonia", cliente.Colonia)
			comando.Parameters.AddWithValue("@CP", cliente.CodigoPostal)
			comando.Parameters.AddWithValue("@Tel", cliente.Telefono)
			comando.Parameters.AddWithValue("@CtaBancaria", cliente.CtaBancaria)
			comando.Parameters.AddWithValue("@Banco", cliente.Banco)
			comando.Parameters.AddWithValue("@MetodoPago", cliente.MetodoPago)
			comando.Parameters.AddWithValue("@RegimenFiscalReceptor", cliente.RegimenFiscal)
			' Using closes the result set before Commit runs.
			Using reader = comando.ExecuteReader
				If reader.Read() Then
					cliente.IdCliente = reader("IdCliente")
				End If
			End Using
			transaccion.Commit()
			conexion = SQLConexion.CerrarConexion()
			good = True
		Catch ex As Exception
			' transaccion is still Nothing if opening the connection or BeginTransaction failed,
			' and then there is nothing to roll back.
			If transaccion IsNot Nothing Then transaccion.Rollback()
			conexion = SQLConexion.CerrarConexion()
			good = False
		End Try
		Return good
	End Function

#End Region

#Region "Editar"


	''' <summary>
	''' Overwrites every column of the row matching cliente.IdCliente with the object's values, so
	''' fields left blank on the object blank the row. Returns True even when no row matched,
	''' because the affected count is not checked.
	''' </summary>
	Public Function EditarCliente(cliente As Cliente)
		Dim transaccion As SqlTransaction = Nothing
		Dim good As Boolean = False

		Try
			conexion = SQLConexion.AbrirConexion()
			transaccion = conexion.BeginTransaction()
			Dim comando As New SqlCommand("Update TbaCliente 
									SET RFC = @RFC,
										Cliente = @Cliente,
										RegimenCapital = @RegimenCapital,
										RazonSocial = @RazonSocial , 
										Direccion =@Direccion , 
										NumInt = @NumInt,
										NumExt = @NumExt, 
										Ciudad = @Ciudad, 
										Estado = @Estado, 
										Pais = @Pais, 
										Municipio = @Municipio, 
										Colonia = @Colonia, 
										CP = @CP, 
										Tel = @Tel ,
										CtaBancaria = @CtaBancaria, 
										Banco = @Banco, 
										MetodoPago = @MetodoPago, 
										RegimenFiscalReceptor = @RegimenFiscalReceptor
									Where IdCliente = @IdCliente", conexion)
			comando.Transaction = transaccion
			comando.Parameters.AddWithValue("@RFC", cliente.RFC)
			comando.Parameters.AddWithValue("@Cliente", cliente.DescripcionCliente)
			comando.Parameters.AddWithValue("@RegimenCapital", cliente.RegimenCapital)
			comando.Parameters.AddWithValue("@RazonSocial", cliente.RazonSocial)
			comando.Parameters.AddWithValue("@Direccion", cliente.Direccion)
			comando.Parameters.AddWithValue("@NumInt", cliente.NumInt)
			comando.Parameters.AddWithValue("@NumExt", cliente.NumExt)
			comando.Parameters.AddWithValue("@Ciudad", cliente.Ciudad)
			comando.Parameters.AddWithValue("@Estado", cliente.Estado)
			comando.Parameters.AddWithValue("@Pais", cliente.Pais)
			comando.Parameters.AddWithValue("@Municipio", cliente.Municipio)
			comando.Parameters.AddWithValue("@Colonia", cliente.Colonia)
			comando.Parameters.AddWithValue("@CP", cliente.CodigoPostal)
			comando.Parameters.AddWithValue("@Tel", cliente.Telefono)
			comando.Parameters.AddWithValue("@CtaBancaria", cliente.CtaBancaria)
			comando.Parameters.AddWithValue("@Banco", cliente.Banco)
			comando.Parameters.AddWithValue("@MetodoPago", cliente.MetodoPago)
			comando.Parameters.AddWithValue("@RegimenFiscalReceptor", cliente.RegimenFiscal)
			comando.Parameters.AddWithValue("@IdCliente", cliente.IdCliente)
			comando.ExecuteNonQuery()
			transaccion.Commit()
			good = True
		Catch ex As Exception
			If transaccion IsNot Nothing Then transaccion.Rollback()
			good = False
		End Try
		' Placing the close after the Try makes it run on both the success path and the failure
		' path.
		conexion = SQLConexion.CerrarConexion()
		Return good
	End Function

#End Region

#Region "Buscador y Lista"

	''' <summary>
	''' Lists only clients that have a name, ordered by name, into a grid whose first three columns
	''' are IdCliente, RFC and Cliente.
	''' </summary>
	Public Sub listaClientes(ByVal gridClientes As DataGridView)
		Dim cmd As SqlCommand
		conexion = SQLConexion.AbrirConexion()
		gridClientes.Rows.Clear()
		cmd = New SqlCommand("Select IdCliente, RFC, Cliente  
								from TbaCliente
								where not cliente is null
								order by cliente ", conexion)

		Using reader = cmd.ExecuteReader
			While reader.Read()
				gridClientes.Rows.Add(reader("IdCliente"), reader("RFC"), reader("Cliente"))
			End While
		End Using
		conexion = SQLConexion.CerrarConexion()
	End Sub

	Public Sub buscarCliente(ByVal cliente As String, ByVal lista As DataGridView)
		Dim cmd As SqlCommand
		conexion = SQLConexion.AbrirConexion()
		lista.Rows.Clear()
		cmd = New SqlCommand("SELECT IdCliente, RFC, Cliente FROM TbaCliente Where Cliente like @Cliente ORDER BY Cliente", conexion)

		' Wrapping the text in % gives a contains match: 'ana' becomes '%ana%' and matches
		' 'Mariana'. A % or _ typed by the user also acts as a wildcard, and rows with a NULL
		' Cliente never match.
		cmd.Parameters.AddWithValue("@Cliente", "%" & cliente & "%")
		Using reader = cmd.ExecuteReader
			While reader.Read()
				lista.Rows.Add(reader("IdCliente"), reader("RFC"), reader("Cliente"))
			End While
		End Using
		conexion = SQLConexion.CerrarConexion()
	End Sub

#End Region

#Region "INMUEBLES"
	Public Sub listaInmuebles(ByVal gridInmuebles As DataGridView)
		Dim cmd As SqlCommand
		conexion = SQLConexion.AbrirConexion()
		gridInmuebles.Rows.Clear()
		' With no ORDER BY, rows arrive in whatever order SQL Server returns them. Rows without a
		' ClaveCatastral are skipped.
		cmd = New SqlCommand("select ClaveCatastral, Domicilio,Idinmueble  
								From TbaInmueblesDomicilio 
								where not ClaveCatastral is null", conexion)

		Using reader = cmd.ExecuteReader
			While reader.Read()
				' Columns are read by name, so the grid order (Idinmueble, ClaveCatastral,
				' Domicilio) does not depend on the SELECT order.
				gridInmuebles.Rows.Add(reader("Idinmueble"), reader("ClaveCatastral"), reader("Domicilio"))
			End While
		End Using
		conexion = SQLConexion.CerrarConexion()
	End Sub

	''' <summary>
	''' Inserts one address with no transaction. Returns True once the statement runs, or False if
	''' opening or executing throws.
	''' </summary>
	Public Function agregaInmueble(clave As String, domicilio As String)
		Dim Guardo As Boolean = False
		Try
			conexion = SQLConexion.AbrirConexion()
			Dim cmd As SqlCommand
			cmd = New SqlCommand("insert into TbaInmueblesDomicilio
									(Domicilio, ClaveCatastral)
								values 
									(@Domicilio, @ClaveCatastral)", conexion)
			cmd.Parameters.AddWithValue("@Domicilio", domicilio)
			cmd.Parameters.AddWithValue("@ClaveCatastral", clave)
			cmd.ExecuteNonQuery()
			Guardo = True
			conexion = SQLConexion.CerrarConexion()
		Catch ex As Exception
			conexion = SQLConexion.CerrarConexion()
			Guardo = False
		End Try
		Return Guardo
	End Function

	''' <summary>
	''' Updates the row with the given Idinmueble. Like agregaInmueble, it returns False on an
	''' exception, and it returns True even when no row matched.
	''' </summary>
	Public Function editarInmueble(clave As String, domicilio As String, idinmueble As Integer)
		Dim Guardo As Boolean = False
		Try
			conexion = SQLConexion.AbrirConexion()
			Dim cmd As SqlCommand
			cmd = New SqlCommand("update TbaInmueblesDomicilio 
								set Domicilio = @Domicilio,
									ClaveCatastral = @Clave
								where Idinmueble = @idInmueble", conexion)
			cmd.Parameters.AddWithValue("@Domicilio", domicilio)
			cmd.Parameters.AddWithValue("@Clave", clave)
			cmd.Parameters.AddWithValue("@idInmueble", idinmueble)
			cmd.ExecuteNonQuery()
			Guardo = True
		Catch ex As Exception
			Guardo = False
			conexion = SQLConexion.CerrarConexion()
		End Try
		conexion = SQLConexion.CerrarConexion()
		Return Guardo
	End Function

	''' <summary>
	''' The result of Read is not checked, so id must match an existing row for the two field reads
	''' to succeed. The values are copied straight into the text boxes.
	''' </summary>
	Public Sub MuestraInmueble(clave As Guna.UI.WinForms.GunaTextBox, domicilio As Guna.UI.WinForms.GunaTextBox, id As Integer)
		conexion = SQLConexion.AbrirConexion()
		Dim cmd As SqlCommand
		cmd = New SqlCommand("Select Domicilio, ClaveCatastral 
								From TbaInmueblesDomicilio 
								where Idinmueble = @Idinmueble", conexion)
		cmd.Parameters.AddWithValue("@IdInmueble", id)
		Using reader = cmd.ExecuteReader
			reader.Read()
			clave.Text = reader("ClaveCatastral")
			domicilio.Text = reader("Domicilio")
		End Using
		conexion = SQLConexion.CerrarConexion()
	End Sub

#End Region

End Class
