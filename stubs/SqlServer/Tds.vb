' Stand-in for Microsoft SQL Server: one client connection speaking TDS 7.4 as System.Data.SqlClient
' does (prelogin without encryption, login7, SQL batch, RPC, transaction manager requests, attention),
' with the MARS (SMP) framing that MultipleActiveResultSets=True brings.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Class TdsConnection
	ReadOnly Client As TcpClient, Net As NetworkStream, DataDir As String, Spid As Integer
	Dim Eng As Engine, PacketSize As Integer = 4096
	ReadOnly Msgs As New Dictionary(Of Integer, MemoryStream), First As New Dictionary(Of Integer, Byte)
	ReadOnly SeqOut As New Dictionary(Of Integer, Integer), SeqIn As New Dictionary(Of Integer, Integer)
	Shared LastSpid As Integer = 50

	Sub New(c As TcpClient, dir As String)
		Client = c : Net = c.GetStream() : DataDir = dir : Spid = Threading.Interlocked.Increment(LastSpid)
	End Sub

	Function Read(n As Integer) As Byte()
		Dim b(n - 1) As Byte, got = 0
		While got < n
			Dim k = Net.Read(b, got, n - got)
			If k = 0 Then Return Nothing
			got += k
		End While
		Return b
	End Function

	Sub Run()
		Try
			Do
				Dim h = Read(1)
				If h Is Nothing Then Exit Do
				If h(0) = &H53 Then ' SMP header: flags, session id, length, sequence number, window
					Dim s = Read(15)
					If s Is Nothing Then Exit Do
					Dim flags = s(0), sid As Integer = BitConverter.ToUInt16(s, 1), len = BitConverter.ToInt32(s, 3)
					Dim body = If(len > 16, Read(len - 16), Array.Empty(Of Byte)())
					If (flags And 1) <> 0 Then SeqOut(sid) = 0 : SeqIn(sid) = 0 : Msgs.Remove(sid)
					If (flags And 4) <> 0 Then Msgs.Remove(sid) : SeqOut.Remove(sid) : SeqIn.Remove(sid)
					If (flags And 8) <> 0 Then SeqIn(sid) = BitConverter.ToInt32(s, 7) : Packet(body, sid)
				Else
					Dim rest = Read(7)
					If rest Is Nothing Then Exit Do
					Dim body = Read((CInt(rest(1)) << 8 Or rest(2)) - 8)
					If body Is Nothing Then Exit Do
					Packet(h.Concat(rest).Concat(body).ToArray(), -1)
				End If
			Loop
		Catch ex As IOException
		Catch ex As Exception
			Console.Error.WriteLine(ex)
		Finally
			Eng?.Close()
			Client.Close()
		End Try
	End Sub

	' Gathers the packets of one message; a whole message is handled and answered at once.
	Sub Packet(p As Byte(), sid As Integer)
		Dim m As MemoryStream = Nothing
		If Not Msgs.TryGetValue(sid, m) Then m = New MemoryStream : Msgs(sid) = m : First(sid) = p(1)
		m.Write(p, 8, p.Length - 8)
		If (p(1) And 1) = 0 Then
			If sid >= 0 Then Dim o As New MemoryStream : Frame(o, sid, 2, Nothing) : Net.Write(o.ToArray())
			Return
		End If
		Msgs.Remove(sid)
		If (First(sid) And &H18) <> 0 Then Eng?.Reset()
		Dim w As New W, msg = m.ToArray()
		Select Case p(0)
			Case &H12 : Prelogin(msg, w)
			Case &H10 : Login(msg, w)
			Case 1
				Dim hl = BitConverter.ToInt32(msg, 0)
				Eng.Batch(Encoding.Unicode.GetString(msg, hl, msg.Length - hl), w)
			Case 3 : Rpc(msg, w)
			Case &HE : Tm(msg, w)
			Case 6 : w.Done(&HFD, &H20, 0)
			Case Else : Console.Error.WriteLine("unknown TDS packet type " & p(0))
		End Select
		Send(sid, w.Ms.ToArray())
	End Sub

	Sub Frame(o As MemoryStream, sid As Integer, flags As Integer, payload As Byte())
		If flags = 8 Then SeqOut(sid) += 1
		Dim len = 16 + If(payload Is Nothing, 0, payload.Length)
		o.WriteByte(&H53) : o.WriteByte(CByte(flags))
		o.Write(BitConverter.GetBytes(CUShort(sid)))
		o.Write(BitConverter.GetBytes(len))
		o.Write(BitConverter.GetBytes(SeqOut(sid)))
		o.Write(BitConverter.GetBytes(SeqIn(sid) + 64))
		If payload IsNot Nothing Then o.Write(payload)
	End Sub

	Sub Send(sid As Integer, data As Byte())
		Dim o As New MemoryStream, pos = 0, id = 1, room = PacketSize - 8
		Do
			Dim n = Math.Min(room, data.Length - pos), last = pos + n >= data.Length
			Dim p(n + 7) As Byte
			p(0) = 4 : p(1) = If(last, 1, 0) : p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And 255)
			p(4) = CByte(Spid >> 8) : p(5) = CByte(Spid And 255) : p(6) = CByte(id And 255)
			Array.Copy(data, pos, p, 8, n)
			If sid >= 0 Then Frame(o, sid, 8, p) Else o.Write(p)
			pos += n : id += 1
			If last Then Exit Do
		Loop
		Net.Write(o.ToArray())
	End Sub

	Sub Prelogin(m As Byte(), w As W)
		Dim mars As Byte = 0, i = 0
		While i < m.Length AndAlso m(i) <> &HFF
			If m(i) = 4 AndAlso m(i + 4) > 0 Then mars = m((CInt(m(i + 1)) << 8) Or m(i + 2))
			i += 5
		End While
		' VERSION 16.0.2000, ENCRYPTION NOT_SUP (no TLS at all), INSTOPT, MARS as the client asked.
		Dim opts = {New Byte() {16, 0, 7, &HD0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {mars}}
		Dim toks = {0, 1, 2, 4}, off = opts.Length * 5 + 1
		For k = 0 To opts.Length - 1
			w.B(toks(k)) : w.B(off >> 8) : w.B(off) : w.B(0) : w.B(opts(k).Length)
			off += opts(k).Length
		Next
		w.B(&HFF)
		For Each o In opts : w.Bytes(o) : Next
	End Sub

	Sub Login(m As Byte(), w As W)
		' Only the packet size and the catalog are read from the login. The user name and password
		' are never checked, so any login succeeds when the catalog file exists or is master,
		' unlike SQL Server, which authenticates it.
		Dim size = BitConverter.ToInt32(m, 8)
		If size >= 512 AndAlso size <= 32767 Then PacketSize = size
		Dim cat = Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, 68), BitConverter.ToUInt16(m, 70) * 2)
		If cat = "" Then cat = "master"
		Dim file = Engine.PathOf(DataDir, cat)
		If Not IO.File.Exists(file) AndAlso cat <> "master" Then
			w.Err(4060, $"Cannot open database ""{cat}"" requested by the login. The login failed.", 11)
			w.Done(&HFD, 2, 0)
			Return
		End If
		Eng = New Engine(file, Spid)
		w.Env(1, cat, "master")
		w.B(&HE3) : w.U16(8) : w.B(7) : w.B(5) : w.Bytes(W.Collation) : w.B(0)
		w.B(&HAD) : w.U16(50) : w.B(1) : w.Bytes({&H74, 0, 0, 4}) : w.BVar("Microsoft SQL Server") : w.Bytes({16, 0, 7, &HD0})
		w.Env(4, PacketSize.ToString(), "4096")
		w.Done(&HFD, 0, 0)
	End Sub

	Sub Tm(m As Byte(), w As W)
		Dim req = BitConverter.ToUInt16(m, BitConverter.ToInt32(m, 0))
		Try
			' Only begin (5), commit (7) and rollback (8) act. Any other request, such as a
			' savepoint (9), just gets a success DONE here, while SQL Server carries it out.
			Select Case req
				Case 5 : Eng.Begin(w)
				Case 7 : Eng.Commit(w)
				Case 8 : Eng.Rollback(w)
			End Select
			w.Done(&HFD, 0, 0)
		Catch ex As Exception
			w.Fail(ex, &HFD)
		End Try
	End Sub

	' One or more RPCs: sp_executesql (procedure id 10) or a stored procedure by name.
	Sub Rpc(m As Byte(), w As W)
		Dim r As New BinaryReader(New MemoryStream(m))
		r.BaseStream.Position = r.ReadInt32()
		Do While r.BaseStream.Position < m.Length
			Dim nl = r.ReadUInt16(), name As String, id = 0
			If nl = &HFFFF Then id = r.ReadUInt16() : name = "" Else name = Encoding.Unicode.GetString(r.ReadBytes(nl * 2))
			r.ReadUInt16()
			Dim ps As New List(Of Param)
			While r.BaseStream.Position < m.Length AndAlso m(CInt(r.BaseStream.Position)) < &HFE
				Dim p As New Param With {.Name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))}
				Dim st = r.ReadByte() ' status: 1 output, 2 default value (SqlClient sends a Nothing value so)
				p.Output = (st And 1) <> 0 : p.NoValue = (st And 2) <> 0
				ReadValue(r, p)
				ps.Add(p)
			End While
			If id = 10 OrElse name.ToLowerInvariant().EndsWith("sp_executesql") Then
				Eng.RunSql(CStr(ps(0).Value), ps.Skip(2).ToList(), w, If(ps.Count > 1, CStr(ps(1).Value), ""))
			ElseIf id <> 0 Then
				w.Err(2812, "Could not find stored procedure id " & id & ".", 16) : w.Done(&HFE, 2, 0)
			Else
				Eng.RunProc(name, ps, w)
			End If
			If r.BaseStream.Position < m.Length Then r.ReadByte()
		Loop
	End Sub

	' Reads one parameter's TYPE_INFO and value into p.Value (.NET value) and p.Type (T-SQL type name).
	Shared Sub ReadValue(r As BinaryReader, p As Param)
		Dim t = r.ReadByte(), len = 0, fixedLen = Array.IndexOf(New Byte() {&H30, &H34, &H38, &H7F, &H32, &H3B, &H3E, &H3A, &H3D, &H7A, &H3C}, t)
		Select Case t
			Case &H1F : p.Type = "int" : Return
			Case &H30, &H34, &H38, &H7F, &H32, &H3B, &H3E, &H3A, &H3D, &H7A, &H3C ' fixed length, never NULL
				len = {1, 2, 4, 8, 1, 4, 8, 4, 8, 4, 8}(fixedLen)
				t = {&H26, &H26, &H26, &H26, &H68, &H6D, &H6D, &H6F, &H6F, &H6E, &H6E}(fixedLen)
				SetType(p, t, len)
			Case &H26, &H68, &H6D, &H6F, &H6E, &H24
				SetType(p, t, r.ReadByte())
				len = r.ReadByte()
			Case &H6A, &H6C, &H37, &H3F
				r.ReadByte()
				Dim prec = r.ReadByte(), sc = r.ReadByte()
				p.Type = $"decimal({prec},{sc})"
				len = r.ReadByte()
				If len = 0 Then Return
				Dim pos = r.ReadByte() = 1, mag = r.ReadBytes(len - 1)
				Dim v = CDec(New Numerics.BigInteger(mag.Concat({CByte(0)}).ToArray())) / CDec(Math.Pow(10, sc))
				p.Value = If(pos, v, -v)
				Return
			Case &H28 : p.Type = "date"
				If r.ReadByte() = 3 Then p.Value = New Date(1, 1, 1).AddDays(Day3(r))
				Return
			Case &H2A, &H2B
				Dim sc = r.ReadByte()
				p.Type = "datetime"
				len = r.ReadByte()
				If len = 0 Then Return
				Dim tb = r.ReadBytes(If(sc <= 2, 3, If(sc <= 4, 4, 5))), ticks As Long = 0
				For i = tb.Length - 1 To 0 Step -1 : ticks = ticks * 256 + tb(i) : Next
				p.Value = New Date(1, 1, 1).AddDays(Day3(r)).AddTicks(ticks * CLng(Math.Pow(10, 7 - sc)))
				' A datetimeoffset's offset is read and dropped and the value is typed datetime,
				' so the UTC time arrives without its offset, while SQL Server keeps the offset.
				If t = &H2B Then r.ReadInt16()
				Return
			Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
				Dim text = t <> &HA5 AndAlso t <> &HAD, uni = t = &HE7 OrElse t = &HEF
				Dim max = r.ReadUInt16()
				If text Then r.ReadBytes(5)
				p.Type = If(text, If(uni, "nvarchar", "varchar"), "varbinary")
				Dim b As Byte()
				If max = &HFFFF Then
					Dim total = r.ReadUInt64()
					If total = UInt64.MaxValue Then Return
					Dim ms As New MemoryStream
					Do
						Dim c = r.ReadInt32()
						If c = 0 Then Exit Do
						ms.Write(r.ReadBytes(c))
					Loop
					b = ms.ToArray()
				Else
					Dim l = r.ReadUInt16()
					If l = &HFFFF Then Return
					b = r.ReadBytes(l)
				End If
				p.Value = If(Not text, CObj(b), If(uni, Encoding.Unicode.GetString(b), Encoding.Latin1.GetString(b)))
				Return
			Case &H63, &H23, &H22
				r.ReadInt32()
				If t <> &H22 Then r.ReadBytes(5)
				p.Type = If(t = &H22, "varbinary", "nvarchar")
				Dim l = r.ReadInt32()
				If l < 0 Then Return
				Dim b = r.ReadBytes(l)
				p.Value = If(t = &H22, CObj(b), If(t = &H63, Encoding.Unicode.GetString(b), Encoding.Latin1.GetString(b)))
				Return
			Case Else
				' Types not handled above, such as time, xml and table-valued parameters, end here
				' with error 8016, although SQL Server accepts them as parameters.
				Throw New TsqlError(8016, $"The incoming RPC has parameter type 0x{t:X2}, which is not supported here.")
		End Select
		If len = 0 Then Return
		Dim d = r.ReadBytes(len)
		Select Case t
			Case &H26 : p.Value = If(len = 1, d(0), If(len = 2, BitConverter.ToInt16(d), If(len = 4, BitConverter.ToInt32(d), BitConverter.ToInt64(d))))
			Case &H68 : p.Value = d(0) <> 0
			Case &H6D : p.Value = If(len = 4, CDbl(BitConverter.ToSingle(d)), BitConverter.ToDouble(d))
			Case &H6E : p.Value = If(len = 4, BitConverter.ToInt32(d), (CLng(BitConverter.ToInt32(d)) << 32) Or BitConverter.ToUInt32(d, 4)) / 10000D
			Case &H24 : p.Value = New Guid(d).ToString()
			Case &H6F
				If len = 4 Then
					p.Value = New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(d)).AddMinutes(BitConverter.ToUInt16(d, 2))
				Else
					p.Value = New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(d)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(d, 4) * 10 / 3.0))
				End If
		End Select
	End Sub

	Shared Sub SetType(p As Param, t As Integer, max As Integer)
		Select Case t
			Case &H26 : p.Type = {"tinyint", "smallint", "int", "bigint"}(CInt(Math.Log2(Math.Max(max, 1))) Mod 4)
			Case &H68 : p.Type = "bit"
			Case &H6D : p.Type = "float"
			Case &H6F : p.Type = "datetime"
			Case &H6E : p.Type = "money"
			Case &H24 : p.Type = "uniqueidentifier"
		End Select
	End Sub

	Shared Function Day3(r As BinaryReader) As Integer
		Dim b = r.ReadBytes(3)
		Return b(0) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16)
	End Function
End Class

Class Param
	Public Name As String, Value As Object, Type As String, Output As Boolean, NoValue As Boolean
End Class

' A result column as sent in COLMETADATA: Kind is int, bigint, smallint, tinyint, bit, float, decimal,
' datetime, nvarchar or varbinary; Size is the byte length of nvarchar/varbinary (-1 for max).
Class Col
	Public Name As String, Kind As String, Scale As Integer, Size As Integer = -1

	Shared Function Build(rs As Rowset) As Col()
		Dim cols(rs.Names.Length - 1) As Col
		For i = 0 To cols.Length - 1
			Dim k = i
			cols(i) = ForType(If(rs.Hint(i), rs.Decl(i)), rs.Rows.Select(Function(r) r(k)).ToArray())
			cols(i).Name = rs.Names(i)
		Next
		Return cols
	End Function

	' The column for a T-SQL type name (from the inferred or declared type), checked against the values.
	Shared Function ForType(type As String, values As Object()) As Col
		Dim t = If(type, "").ToLowerInvariant(), c As New Col, vals = values.Where(Function(v) v IsNot Nothing AndAlso TypeOf v IsNot DBNull).ToList()
		Dim args = If(t.Contains("("), t.Substring(t.IndexOf("("c) + 1).TrimEnd(")"c).Split(","c), {})
		Select Case Rewriter.Base(t)
			Case "int", "integer" : c.Kind = "int"
			Case "bigint", "smallint", "tinyint", "bit", "float" : c.Kind = Rewriter.Base(t)
			Case "real", "double" : c.Kind = "float"
			Case "decimal", "numeric" : c.Kind = "decimal" : c.Scale = If(args.Length > 1, CInt(args(1)), 0)
			Case "money", "smallmoney" : c.Kind = "decimal" : c.Scale = 4
			' date, datetime2, smalldatetime and datetimeoffset all go out as the old 8-byte
			' datetime, which rounds to 1/300 of a second and loses any offset, and time goes out
			' as nvarchar. SQL Server sends each as its own type.
			Case "date", "datetime", "datetime2", "smalldatetime", "datetimeoffset" : c.Kind = "datetime"
			Case "binary", "varbinary", "image", "blob" : c.Kind = "varbinary"
			Case "char", "varchar", "nchar", "nvarchar", "text", "ntext", "xml", "uniqueidentifier", "sysname", "time" : c.Kind = "nvarchar"
		End Select
		' a value that the type cannot hold makes the column take the type of its values
		If c.Kind IsNot Nothing AndAlso c.Kind <> "nvarchar" AndAlso c.Kind <> "varbinary" AndAlso Not vals.All(Function(v) Conv.Fits(c.Kind, v)) Then c.Kind = Nothing
		If c.Kind Is Nothing Then
			c.Kind = If(vals.Any(Function(v) TypeOf v Is String), "nvarchar", If(vals.Any(Function(v) TypeOf v Is Byte()), "varbinary",
				If(vals.Any(Function(v) TypeOf v Is Double), "float", "int")))
		End If
		' An int column whose values pass Integer.MaxValue is sent as bigint, where SQL Server
		' keeps the column's declared type.
		If c.Kind = "int" AndAlso vals.Any(Function(v) Math.Abs(Conv.ToDouble(v)) > Integer.MaxValue) Then c.Kind = "bigint"
		If c.Kind = "nvarchar" OrElse c.Kind = "varbinary" Then
			' The length is the largest of the declared length and the values' lengths, doubled to
			' bytes for nvarchar. For example, nvarchar(50) holding a 60-character string goes out
			' as 120 bytes, where SQL Server reports the declared 100.
			Dim n = If(args.Length > 0 AndAlso IsNumeric(args(0)), CInt(args(0)), 1)
			For Each v In vals : n = Math.Max(n, If(c.Kind = "nvarchar", Conv.ToStr(v).Length, Conv.ToBytes(v).Length)) : Next
			If c.Kind = "nvarchar" Then n *= 2
			c.Size = If(n > 8000, -1, n)
		End If
		Return c
	End Function
End Class

' Builds a TDS token stream.
Class W
	Public Ms As New MemoryStream
	Dim DoneAt As Long = -1
	Public Shared ReadOnly Collation As Byte() = {9, 4, &HD0, 0, &H34}

	Sub B(v As Integer)
		Ms.WriteByte(CByte(v And 255))
	End Sub
	Sub U16(v As Integer)
		B(v) : B(v >> 8)
	End Sub
	Sub I32(v As Integer)
		Bytes(BitConverter.GetBytes(v))
	End Sub
	Sub I64(v As Long)
		Bytes(BitConverter.GetBytes(v))
	End Sub
	Sub Bytes(b As Byte())
		Ms.Write(b, 0, b.Length)
	End Sub
	Sub BVar(s As String)
		B(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
	End Sub

	Sub Env(type As Integer, nv As String, old As String)
		B(&HE3) : U16(3 + 2 * (nv.Length + old.Length)) : B(type) : BVar(nv) : BVar(old)
	End Sub

	' ENVCHANGE 8 (begin), 9 (commit) or 10 (rollback) with the 8-byte transaction descriptor.
	Sub EnvTx(type As Integer, id As Long)
		B(&HE3) : U16(11) : B(type)
		If type = 8 Then B(8) : I64(id) : B(0) Else B(0) : B(8) : I64(id)
	End Sub

	Sub Done(tok As Integer, status As Integer, count As Long, Optional cmd As Integer = 0)
		DoneAt = If(tok = &HFD, Ms.Position, -1)
		B(tok) : U16(status) : U16(cmd) : I64(count)
	End Sub

	' Ends a batch: the last DONE loses its "more" bit, or a final DONE is added.
	Sub Finish()
		If DoneAt >= 0 AndAlso DoneAt + 13 = Ms.Length Then
			Dim keep = Ms.Position
			Ms.Position = DoneAt + 1 : Ms.WriteByte(CByte(Ms.GetBuffer()(CInt(DoneAt + 1)) And &HFE)) : Ms.Position = keep
		Else
			Done(&HFD, 0, 0)
		End If
	End Sub

	Sub Err(number As Integer, msg As String, cls As Integer, Optional proc As String = "")
		Dim body As New W
		body.I32(number) : body.B(1) : body.B(cls) : body.U16(msg.Length) : body.Bytes(Encoding.Unicode.GetBytes(msg))
		' The line number is always 1 and the server name is fixed, unlike SQL Server, which
		' reports the line within the batch and its own name.
		body.BVar("SQLSTANDIN") : body.BVar(proc) : body.I32(1)
		B(&HAA) : U16(CInt(body.Ms.Length)) : Bytes(body.Ms.ToArray())
	End Sub

	Sub Fail(ex As Exception, tok As Integer)
		Dim e = TryCast(ex, TsqlError)
		Console.Error.WriteLine("error: " & ex.Message)
		If e Is Nothing Then Console.Error.WriteLine(ex)
		Err(If(e Is Nothing, 50000, e.Number), ex.Message, If(e Is Nothing, 16, e.Severity))
		Done(tok, 2, 0)
	End Sub

	Sub ReturnStatus(v As Integer)
		B(&H79) : I32(v)
	End Sub

	Sub ReturnValue(ordinal As Integer, name As String, c As Col, v As Object)
		B(&HAC) : U16(ordinal) : BVar(name) : B(1) : I32(0) : U16(1) : TypeInfo(c) : Value(c, v)
	End Sub

	Sub Rowset(cols As Col(), rows As List(Of Object()))
		B(&H81) : U16(cols.Length)
		For Each c In cols
			I32(0) : U16(1) : TypeInfo(c) : BVar(c.Name)
		Next
		For Each row In rows
			B(&HD1)
			For i = 0 To cols.Length - 1 : Value(cols(i), row(i)) : Next
		Next
	End Sub

	Sub TypeInfo(c As Col)
		Select Case c.Kind
			Case "int" : B(&H26) : B(4)
			Case "bigint" : B(&H26) : B(8)
			Case "smallint" : B(&H26) : B(2)
			Case "tinyint" : B(&H26) : B(1)
			Case "bit" : B(&H68) : B(1)
			Case "float" : B(&H6D) : B(8)
			' Every decimal goes out with precision 38 whatever was declared, whereas SQL Server
			' reports the declared precision.
			Case "decimal" : B(&H6A) : B(17) : B(38) : B(c.Scale)
			Case "datetime" : B(&H6F) : B(8)
			Case "varbinary" : B(&HA5) : U16(If(c.Size < 0, &HFFFF, c.Size))
			Case Else : B(&HE7) : U16(If(c.Size < 0, &HFFFF, c.Size)) : Bytes(Collation)
		End Select
	End Sub

	Sub Value(c As Col, v As Object)
		Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
		Select Case c.Kind
			Case "int", "bigint", "smallint", "tinyint", "bit", "float", "decimal", "datetime"
				If isNull Then B(0) : Return
		End Select
		Select Case c.Kind
			Case "int" : B(4) : I32(CInt(Conv.ToLong(v)))
			Case "bigint" : B(8) : I64(Conv.ToLong(v))
			Case "smallint" : B(2) : Bytes(BitConverter.GetBytes(CShort(Conv.ToLong(v))))
			Case "tinyint" : B(1) : B(CInt(Conv.ToLong(v)))
			Case "bit" : B(1) : B(If(Conv.ToDouble(v) <> 0, 1, 0))
			Case "float" : B(8) : Bytes(BitConverter.GetBytes(Conv.ToDouble(v)))
			Case "decimal"
				Dim d = Math.Round(Conv.ToDecimal(v), c.Scale, MidpointRounding.AwayFromZero)
				Dim bits = Decimal.GetBits(Decimal.Truncate(Math.Abs(d) * CDec(Math.Pow(10, c.Scale))))
				B(17) : B(If(d < 0, 0, 1)) : I32(bits(0)) : I32(bits(1)) : I32(bits(2)) : I32(0)
			Case "datetime"
				Dim t = Conv.ToDate(v)
				B(8) : I32((t.Date - New Date(1900, 1, 1)).Days) : I32(CInt(Math.Round(t.TimeOfDay.TotalMilliseconds * 0.3)))
			Case Else
				Dim b = If(isNull, Nothing, If(c.Kind = "varbinary", Conv.ToBytes(v), Encoding.Unicode.GetBytes(Conv.ToStr(v))))
				If c.Size >= 0 Then
					If b Is Nothing Then U16(&HFFFF) Else U16(b.Length) : Bytes(b)
				ElseIf b Is Nothing Then
					I64(-1)
				Else
					I64(b.Length)
					If b.Length > 0 Then I32(b.Length) : Bytes(b)
					I32(0)
				End If
		End Select
	End Sub
End Class
