''' <summary>
''' Data access of the hotel registry: hotels with their contacts and rates, cities, and the
''' registration of a new hotel. Reads the QVTAG connection string of Web.config.
''' </summary>
Public Class Request
    Private strConexion As String = ConfigurationManager.ConnectionStrings("QVTAG").ConnectionString

    ''' <summary>
    ''' The first flag lists the hotels (all when the id is 0), the second the contacts of the hotel
    ''' and the third its rates. With no flag set it returns Nothing.
    ''' </summary>
    Public Function Listar_Hoteles(ByVal bitHoteles As Boolean, ByVal bitContactos As Boolean, ByVal bitTarifas As Boolean,
                                   Optional ByVal bitReservado As Boolean = False, Optional ByVal intIdHotel As Integer = 0) As DataTable
        Dim strSelect As String = Nothing

        If bitHoteles Then
            strSelect = "SELECT H.ID_Hoteles, H.Nombre, H.Razon_Social, H.Rif, H.DireccionFisica, H.DireccionFiscal" &
                ", H.Id_CiudadHtl, C.Ciudad, P.Pais, H.Telefono1, H.Telefono2, H.Correo_1, H.Correo_2, H.Web, H.Twitter" &
                ", H.Instagram, H.Whatsapp, H.Cadena, H.Activo, H.Nacional, H.Fecha_Registro" &
                ", U.Nombre AS REG_NOMB, U.Apellido AS REG_APE" &
                " FROM dbo.QV_ListadoHoteles H" &
                " LEFT JOIN dbo.QV_CiudadHtl C ON C.Id_Ciudad_Htl = H.Id_CiudadHtl" &
                " LEFT JOIN dbo.QV_Paises P ON P.Id_Pais = C.Id_Pais" &
                " LEFT JOIN dbo.QV_Usuarios U ON U.Id_Usuario = H.CreadoPor" &
                " WHERE @ID_Hoteles = 0 OR H.ID_Hoteles = @ID_Hoteles"
        ElseIf bitContactos Then
            strSelect = "SELECT Id_HtlContactos, Nombres, Apellidos, Telefono, Email, Cargo, Activo" &
                " FROM dbo.QV_HtlContactos WHERE Id_Hoteles = @ID_Hoteles"
        ElseIf bitTarifas Then
            strSelect = "SELECT T.Id_Tarifa, M.Codigo, T.Monto, I.ValorIVA, T.Activo, T.Observacion" &
                " FROM dbo.QV_HtlTarifa T" &
                " LEFT JOIN dbo.QV_Monedas M ON M.Id_Moneda = T.Id_Moneda" &
                " LEFT JOIN dbo.QV_IVA I ON I.id_iva = T.Id_Iva" &
                " WHERE T.Id_Hoteles = @ID_Hoteles"
        Else
            Return Nothing
        End If

        Dim da As New SqlClient.SqlDataAdapter(strSelect, strConexion)
        da.SelectCommand.Parameters.AddWithValue("@ID_Hoteles", intIdHotel)
        Dim dt As New DataTable
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' Cities of the national countries, of the others, or all of them when neither flag is set.
    ''' </summary>
    Public Function Listar_Ciudad(ByVal bitNac As Boolean, ByVal bitInt As Boolean) As DataTable
        Dim da As New SqlClient.SqlDataAdapter("SELECT C.Id_Ciudad_Htl, C.Ciudad" &
            " FROM dbo.QV_CiudadHtl C INNER JOIN dbo.QV_Paises P ON P.Id_Pais = C.Id_Pais" &
            " WHERE (@bitNac = 0 AND @bitInt = 0) OR (@bitNac = 1 AND P.Nacional = 1) OR (@bitInt = 1 AND P.Nacional = 0)" &
            " ORDER BY C.Ciudad", strConexion)
        da.SelectCommand.Parameters.AddWithValue("@bitNac", bitNac)
        da.SelectCommand.Parameters.AddWithValue("@bitInt", bitInt)
        Dim dt As New DataTable
        da.Fill(dt)
        Return dt
    End Function

    ''' <summary>
    ''' Inserts the hotel and returns its new ID_Hoteles in intIdHtlOut. The trailing arguments
    ''' after strWeb that the caller passes empty are accepted and not used.
    ''' </summary>
    Public Function Registrar_Hotel(ByRef intIdHtlOut As Integer, ByVal strNombre As String, ByVal strRazonSocial As String,
                                    ByVal strRif As String, ByVal strDirccFisica As String, ByVal strDirccFiscal As String,
                                    ByVal intIdCiudad As Integer, ByVal strTelf As String, ByVal strEmail As String,
                                    ByVal strFacebook As String, ByVal strTwitter As String, ByVal strInstg As String,
                                    ByVal strWhtsp As String, ByVal intCreadoPor As Integer, ByVal bitActivo As Boolean,
                                    ByVal strTelf2 As String, ByVal strEmail2 As String, ByVal bitNacional As Boolean,
                                    ByVal strWeb As String, ByVal ParamArray objNoUsados() As Object) As Integer
        Dim strInsert As String = "INSERT INTO dbo.QV_ListadoHoteles" &
            "(Nombre, Razon_Social, Rif, DireccionFisica, DireccionFiscal, Id_CiudadHtl, Telefono1, Correo_1, Facebook" &
            ", Twitter, Instagram, Whatsapp, CreadoPor, Activo, Telefono2, Correo_2, Nacional, Web, Fecha_Registro)" &
            " VALUES(@Nombre, @Razon_Social, @Rif, @DireccionFisica, @DireccionFiscal, @Id_CiudadHtl, @Telefono1, @Correo_1" &
            ", @Facebook, @Twitter, @Instagram, @Whatsapp, @CreadoPor, @Activo, @Telefono2, @Correo_2, @Nacional, @Web, GETDATE());" &
            " SELECT SCOPE_IDENTITY() AS ID_Hoteles"

        Dim da As New SqlClient.SqlDataAdapter(strInsert, strConexion)
        With da.SelectCommand.Parameters
            .AddWithValue("@Nombre", strNombre)
            .AddWithValue("@Razon_Social", strRazonSocial)
            .AddWithValue("@Rif", strRif)
            .AddWithValue("@DireccionFisica", strDirccFisica)
            .AddWithValue("@DireccionFiscal", strDirccFiscal)
            .AddWithValue("@Id_CiudadHtl", intIdCiudad)
            .AddWithValue("@Telefono1", strTelf)
            .AddWithValue("@Correo_1", strEmail)
            .AddWithValue("@Facebook", strFacebook)
            .AddWithValue("@Twitter", strTwitter)
            .AddWithValue("@Instagram", strInstg)
            .AddWithValue("@Whatsapp", strWhtsp)
            .AddWithValue("@CreadoPor", intCreadoPor)
            .AddWithValue("@Activo", bitActivo)
            .AddWithValue("@Telefono2", strTelf2)
            .AddWithValue("@Correo_2", strEmail2)
            .AddWithValue("@Nacional", bitNacional)
            .AddWithValue("@Web", strWeb)
        End With
        ' A string left as Nothing is stored as NULL.
        For Each prm As SqlClient.SqlParameter In da.SelectCommand.Parameters
            If prm.Value Is Nothing Then prm.Value = DBNull.Value
        Next

        Dim dt As New DataTable
        da.Fill(dt)
        intIdHtlOut = CInt(dt.Rows(0)("ID_Hoteles"))
        Return intIdHtlOut
    End Function
End Class
