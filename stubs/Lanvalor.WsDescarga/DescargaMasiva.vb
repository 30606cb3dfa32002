' Stand-in for the client library of the SAT mass-download web service (Descarga Masiva de CFDI)
' and for the service behind it, which can't be had here. It answers from its own CFDI files in
' cfdi\ beside the program, and keeps tokens, requests and packages in memory.
Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Security.Cryptography.X509Certificates
Imports <xmlns:cfdi="http://www.sat.gob.mx/cfd/4">

''' <summary>
''' Autenticacion maps a new GUID token to the certificate's Subject, and each later call first
''' looks that token up, answering 300 when it is unknown; tokens are never removed.
''' SolicitaDescarga also requires rfcSolicitante to appear in that Subject and both dates to parse
''' in order. It then keeps the matching CFDI files as one package named &lt;IdSolicitud&gt;_01, or
''' no package when nothing matched, in which case VerificaSolicitudDescarga answers 5004. Descargar
''' zips a package's files in memory and returns them as Base64.
''' </summary>
Public Enum tipoSolicitud
    CFDI
End Enum

Public Enum EstatusSolicitudDescarga
    UsuarioNoValido = 300
    XmlMalFormado = 301
    SelloNoCorrespondeRfcSolicitante = 303
    OK = 5000
    NoSeEncontroInformacion = 5004
    NoExistePaquete = 5007
End Enum

Public Class Respuesta
    Public CodEstatus As String
    Public Mensaje As String
    Public IdSolicitud As String
    Public IdsPaquetes As String()
    Public Paquete As String
End Class

Public Class DescargaMasiva
    Private ReadOnly tokens As New Dictionary(Of String, String)
    Private ReadOnly solicitudes As New Dictionary(Of String, String())
    Private ReadOnly paquetes As New Dictionary(Of String, List(Of String))

    ''' <summary>
    ''' Whether nombre names a member of tipoSolicitud.
    ''' </summary>
    Public Shared Function ExisteEnum(ByVal nombre As String) As Boolean
        Return [Enum].IsDefined(GetType(tipoSolicitud), nombre)
    End Function

    Public Function Autenticacion(ByVal certificate As X509Certificate2) As String
        Dim token As String = Guid.NewGuid().ToString()
        tokens(token) = certificate.Subject
        Return token
    End Function

    Public Function SolicitaDescarga(ByVal token As String, ByVal rfcSolicitante As String, ByVal fechaInicial As String, ByVal fechaFinal As String,
                                     ByVal rfcEmisor As String, ByVal rfcReceptor As String, ByVal tipo As tipoSolicitud) As Respuesta
        If Not tokens.ContainsKey(token) Then Return Contesta(EstatusSolicitudDescarga.UsuarioNoValido, "Usuario No Válido")
        If rfcSolicitante = "" OrElse Not tokens(token).Contains(rfcSolicitante) Then
            Return Contesta(EstatusSolicitudDescarga.SelloNoCorrespondeRfcSolicitante, "Sello no corresponde con RfcSolicitante")
        End If
        Dim inicio, fin As Date
        If Not Date.TryParse(fechaInicial, CultureInfo.InvariantCulture, DateTimeStyles.None, inicio) OrElse
           Not Date.TryParse(fechaFinal, CultureInfo.InvariantCulture, DateTimeStyles.None, fin) OrElse inicio > fin Then
            Return Contesta(EstatusSolicitudDescarga.XmlMalFormado, "XML Mal Formado")
        End If

        Dim archivos As New List(Of String)
        Dim carpeta As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "cfdi")
        For Each archivo As String In Directory.GetFiles(carpeta, "*.xml")
            Dim comprobante As XElement = XDocument.Load(archivo).Root
            Dim fecha As Date = Date.Parse(comprobante.@Fecha, CultureInfo.InvariantCulture)
            If (rfcEmisor = "" OrElse comprobante.<cfdi:Emisor>.@Rfc = rfcEmisor) AndAlso
               (rfcReceptor = "" OrElse comprobante.<cfdi:Receptor>.@Rfc = rfcReceptor) AndAlso
               fecha >= inicio AndAlso fecha <= fin Then
                archivos.Add(archivo)
            End If
        Next

        Dim res As Respuesta = Contesta(EstatusSolicitudDescarga.OK, "Solicitud Aceptada")
        res.IdSolicitud = Guid.NewGuid().ToString().ToUpper()
        solicitudes(res.IdSolicitud) = Nothing
        If archivos.Count > 0 Then
            paquetes(res.IdSolicitud & "_01") = archivos
            solicitudes(res.IdSolicitud) = {res.IdSolicitud & "_01"}
        End If
        Return res
    End Function

    Public Function VerificaSolicitudDescarga(ByVal token As String, ByVal rfcSolicitante As String, ByVal idSolicitud As String) As Respuesta
        If Not tokens.ContainsKey(token) Then Return Contesta(EstatusSolicitudDescarga.UsuarioNoValido, "Usuario No Válido")
        If Not solicitudes.ContainsKey(idSolicitud) OrElse solicitudes(idSolicitud) Is Nothing Then
            Return Contesta(EstatusSolicitudDescarga.NoSeEncontroInformacion, "No se encontró la información")
        End If
        Dim res As Respuesta = Contesta(EstatusSolicitudDescarga.OK, "Solicitud Aceptada")
        res.IdSolicitud = idSolicitud
        res.IdsPaquetes = solicitudes(idSolicitud)
        Return res
    End Function

    Public Function Descargar(ByVal token As String, ByVal rfcSolicitante As String, ByVal idPaquete As String) As Respuesta
        If Not tokens.ContainsKey(token) Then Return Contesta(EstatusSolicitudDescarga.UsuarioNoValido, "Usuario No Válido")
        If Not paquetes.ContainsKey(idPaquete) Then Return Contesta(EstatusSolicitudDescarga.NoExistePaquete, "No existe el paquete solicitado")
        Dim res As Respuesta = Contesta(EstatusSolicitudDescarga.OK, "Solicitud Aceptada")
        Using zip As New MemoryStream
            Using archivo As New ZipArchive(zip, ZipArchiveMode.Create, True)
                For Each cfdi As String In paquetes(idPaquete)
                    Dim contenido As Byte() = File.ReadAllBytes(cfdi)
                    Using entrada As Stream = archivo.CreateEntry(Path.GetFileName(cfdi)).Open()
                        entrada.Write(contenido, 0, contenido.Length)
                    End Using
                Next
            End Using
            res.Paquete = Convert.ToBase64String(zip.ToArray())
        End Using
        Return res
    End Function

    Private Shared Function Contesta(ByVal estatus As EstatusSolicitudDescarga, ByVal mensaje As String) As Respuesta
        Return New Respuesta With {.CodEstatus = CStr(CInt(estatus)), .Mensaje = mensaje}
    End Function
End Class
