Imports System.Data.SqlClient

''' <summary>
''' Module members are shared process-wide, so every form reads and writes the same user and
''' connection values.
''' </summary>
Module Globales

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
    ''' <summary>
    ''' These fields have no As clause, so they are typed Object.
    ''' </summary>
    Public SERVER = "generico"
    Public BASE_DATOS = "arrendamientoHP"
    Public Const USUARIO_SQL As String = "sa"
    Public Const CONTRASEÑA As String = "<SQL_PASSWORD>"
    Public Const TIPO_CAMBIO_DEFAULT As Integer = 1

    Public RECEPTOR = "JUANA PEREZ"
    Public USUARIO_LOGUEADO As Object = False
End Module
