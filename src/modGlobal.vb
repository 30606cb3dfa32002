Imports System.Configuration
Imports System.Security.Cryptography.X509Certificates
Imports Lanvalor.WsDescarga

''' <summary>
''' Settings, shared state and the calls to the mass-download web service that frmMenu uses.
''' </summary>
Module modGlobal
    Public pathpfx As String = ConfigurationManager.AppSettings("pathpfx")
    Public passpfx As String = ConfigurationManager.AppSettings("passpfx")
    Public rfcSolicitante As String = ConfigurationManager.AppSettings("rfcSolicitante")
    Public carpetaMain As String = ConfigurationManager.AppSettings("carpetaMain")
    Public pathexcel As String = ConfigurationManager.AppSettings("pathexcel")
    ''' <summary>
    ''' The last error text of the service calls.
    ''' </summary>
    Public EstErr As String = ""
    Public Const MsgRGB1 As String = "Descarga Masiva de CFDI" & vbCrLf & vbCrLf

    Private ws As New DescargaMasiva

    ''' <summary>
    ''' Shows the bar, advances it one step (back to the start once it is full) and paints it.
    ''' </summary>
    Public Sub AppBrStart(ByVal pbar As ProgressBar)
        pbar.Visible = True
        If pbar.Value >= pbar.Maximum Then pbar.Value = pbar.Minimum
        pbar.PerformStep()
        pbar.Refresh()
    End Sub

    ''' <summary>
    ''' Authenticates with the e.firma d.pathpfx. Returns the token, or "notOK" with EstErr set.
    ''' </summary>
    Public Function SolicitaDescargaWS(ByVal d As DescargaWS) As String
        Try
            Return ws.Autenticacion(New X509Certificate2(CStr(d.pathpfx), CStr(d.passpfx)))
        Catch ex As Exception
            EstErr = ex.Message
            Return "notOK"
        End Try
    End Function

    ''' <summary>
    ''' Sends the download request of d, sets d.estatus and d.mensaje and returns the request id.
    ''' </summary>
    Public Function AsignaIdSolicitud(ByVal d As DescargaWS, ByVal token As String) As String
        Dim res As Respuesta = ws.SolicitaDescarga(token, d.rfcSolicitante, d.fechaInicial, d.fechaFinal, d.rfcEmisor, d.rfcReceptor, d.tipoSolicitud)
        d.estatus = res.CodEstatus
        d.mensaje = res.Mensaje
        Return res.IdSolicitud
    End Function

    ''' <summary>
    ''' The service's published text for a request's status code. Any other code gets an empty
    ''' mensaje.
    ''' </summary>
    Public Function ProcessError(ByVal estatus As String) As ErrorSAT
        Select Case Trim(estatus)
            Case "300" : Return New ErrorSAT(estatus, "Usuario No Válido", "El token no es válido o ha caducado.")
            Case "301" : Return New ErrorSAT(estatus, "XML Mal Formado", "La petición no es válida; revise el rango de fechas.")
            Case "302" : Return New ErrorSAT(estatus, "Sello Mal Formado", "La firma de la petición no es válida.")
            Case "303" : Return New ErrorSAT(estatus, "Sello no corresponde con RfcSolicitante", "La e.firma no pertenece al RFC solicitante.")
            Case "304" : Return New ErrorSAT(estatus, "Certificado Revocado o Caduco", "Renueve la e.firma.")
            Case "305" : Return New ErrorSAT(estatus, "Certificado Inválido", "Use la e.firma, no un certificado de sello digital.")
            Case "404" : Return New ErrorSAT(estatus, "Error no Controlado", "Falla del servicio; intente más tarde.")
            Case "5001" : Return New ErrorSAT(estatus, "Tercero no autorizado", "El RFC no autorizó la consulta a este solicitante.")
            Case "5002" : Return New ErrorSAT(estatus, "Se han agotado las solicitudes de por vida", "Ya no se admiten solicitudes con los mismos parámetros.")
            Case "5005" : Return New ErrorSAT(estatus, "Ya se tiene una solicitud registrada", "Existe una solicitud vigente con los mismos parámetros.")
            Case Else : Return New ErrorSAT(estatus, "", "")
        End Select
    End Function

    ''' <summary>
    ''' Verifies the request d.idSolicitud.
    ''' </summary>
    Public Function ProcesaPaquetes(ByVal d As DescargaWS, ByVal token As String) As Respuesta
        Return ws.VerificaSolicitudDescarga(token, d.rfcSolicitante, d.idSolicitud)
    End Function

    ''' <summary>
    ''' Downloads each package as &lt;IdPaquete&gt;.zip into d.carpeta\d.filezip. Returns the last
    ''' answer, "5000" when all are saved, or the first that failed.
    ''' </summary>
    Public Function DescargaPaquetes(ByVal d As DescargaWS, ByVal IdsPaquetes As String()) As Respuesta
        Dim token As String = SolicitaDescargaWS(d)
        Dim carpeta As String = IO.Path.Combine(CStr(d.carpeta), CStr(d.filezip))
        Dim res As Respuesta = Nothing
        For Each IdPaquete As String In IdsPaquetes
            res = ws.Descargar(token, d.rfcSolicitante, IdPaquete)
            If res.CodEstatus <> "5000" Then Return res
            IO.Directory.CreateDirectory(carpeta)
            IO.File.WriteAllBytes(IO.Path.Combine(carpeta, IdPaquete & ".zip"), Convert.FromBase64String(res.Paquete))
        Next
        Return res
    End Function
End Module
