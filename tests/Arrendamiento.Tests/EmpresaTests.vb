Public Class EmpresaTests

    <Fact>
    Public Sub LaEmpresaElegidaFijaServidorBaseYUsuarios()
        Dim login = PantallaLogin()
        login.dropEmpresa.SelectedIndex = login.dropEmpresa.FindStringExact("Juan Lopez")
        Assert.Equal("servidor-lm.example", Globales.SERVER)
        Assert.Equal("ArrendamientoLM", Globales.BASE_DATOS)
        Assert.Equal("JUAN LOPEZ", Globales.RECEPTOR)
        Assert.Contains("ADMIN", login.TxtUsuario.AutoCompleteCustomSource.Cast(Of String)())

        login.dropEmpresa.SelectedIndex = login.dropEmpresa.FindStringExact("Obras del Valle")
        Assert.Equal("servidor-dd.example", Globales.SERVER)
        Assert.Equal("DESARROLLOS_DEMO", Globales.BASE_DATOS)
        Assert.Equal("OBRAS DEL VALLE", Globales.RECEPTOR)
    End Sub
End Class
