' Keeps state shared by the whole application in one module: the logged-in user's name and id, the
' SQL Server connection settings, a default exchange rate and a login flag that any code can read
' or change.
Imports System.Data.SqlClient

Module Globales

    ''' <summary>
    ''' The USUARIO and IDUSUARIO properties only wrap these public fields, so writing through
    ''' either path changes the same value.
    ''' </summary>
    Public _usuario As String
    Public _idusuario As String

    Public Property USUARIO As String
        Get
            Return _usuario
        End Get
        Set
            _usuario = Value
        End Set
    End Property
    Public Property IDUSUARIO As String
        Get
            Return _idusuario
        End Get
        Set
            _idusuario = Value
        End Set
    End Property
    Public SERVER As String = "generico"
    Public BASE_DATOS As String = "arrendamientoHP"
    Public Const USUARIO_SQL As String = "sa"
    Public Const CONTRASEÑA As String = "<SQL_PASSWORD>"
    Public Const TIPO_CAMBIO_DEFAULT As Integer = 1

    Public RECEPTOR As String = "JUANA PEREZ"
    Public USUARIO_LOGUEADO As Boolean = False
End Module
