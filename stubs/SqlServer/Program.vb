' Stand-in for Microsoft SQL Server: the server program. It listens on 127.0.0.1 and keeps each
' catalog (Initial Catalog) in one SQLite file of the data folder.
'   SqlServer --data DIR [--port 1433] [--init script.sql --catalogs A,B,...]
' --init runs the T-SQL script, as sqlcmd -i would, into every named catalog whose file is missing.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
	Sub Main(args As String())
		Dim opt As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
		For i = 0 To args.Length - 2 Step 2 : opt(args(i).TrimStart("-"c)) = args(i + 1) : Next
		Dim data = IO.Path.GetFullPath(If(opt.GetValueOrDefault("data"), "data"))
		IO.Directory.CreateDirectory(data)
		If opt.ContainsKey("init") Then
			Dim script = IO.File.ReadAllText(opt("init"))
			For Each c In If(opt.GetValueOrDefault("catalogs"), "").Split(","c, StringSplitOptions.RemoveEmptyEntries Or StringSplitOptions.TrimEntries)
				Dim file = Engine.PathOf(data, c)
				If IO.File.Exists(file) Then Continue For
				Dim eng As New Engine(file)
				Dim errs = eng.RunScript(script)
				eng.Close()
				Console.WriteLine($"created {c}" & If(errs > 0, $" with {errs} errors", ""))
			Next
		End If
		Dim port = CInt(If(opt.GetValueOrDefault("port"), "1433"))
		Dim listener As New TcpListener(IPAddress.Loopback, port)
		listener.Start()
		Console.WriteLine($"listening on 127.0.0.1:{port}")
		Do
			Dim client = listener.AcceptTcpClient()
			client.NoDelay = True
			Dim t As New Thread(Sub() Call New TdsConnection(client, data).Run()) With {.IsBackground = True}
			t.Start()
		Loop
	End Sub
End Module
