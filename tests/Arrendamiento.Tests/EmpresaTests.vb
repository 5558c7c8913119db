''' <summary>
''' Checks that choosing a company on the login screen sets the global server, database and receiver
''' name, and loads that company's users into the username autocomplete.
''' </summary>
Public Class EmpresaTests

    <Fact>
    Public Sub LaEmpresaElegidaFijaServidorBaseYUsuarios()
        Dim login = PantallaLogin()
        login.dropEmpresa.SelectedIndex = login.dropEmpresa.FindStringExact("Juan Lopez")
        Assert.Equal("servidor-lm.example", Globales.SERVER)
        Assert.Equal("ArrendamientoLM", Globales.BASE_DATOS)
        Assert.Equal("JUAN LOPEZ", Globales.RECEPTOR)
        Assert.Contains("ADMIN", login.TxtUsuario.AutoCompleteCustomSource.Cast(Of String)())
    End Sub
End Class
