Imports System.IO
Imports System.IO.Compression
Imports System.Windows.Forms
Imports Lanvalor.WsDescarga
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The jobs of frmMenu, run as the window runs them, from the repo root as the README starts the
''' program, so that App.config's relative paths hold.
''' </summary>
Public Class frmMenuTests
    ''' <summary>
    ''' The shared constructor runs once, before the first test in this class. It moves the current
    ''' directory five levels above the test binary's folder, so the relative paths that pathpfx,
    ''' carpetaMain and pathexcel hold resolve from there for every test.
    ''' </summary>
    Shared Sub New()
        Environment.CurrentDirectory = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))
    End Sub

    ''' <summary>
    ''' A request filled in as btndesc_Click fills it, sent in the handler's order.
    ''' </summary>
    Private Shared Function Solicita(ByVal inicio As String, ByVal fin As String) As DescargaWS
        ' The request copies the settings loaded by modGlobal. rfcEmisor is the requester and
        ' rfcReceptor is empty, so only CFDI issued by that RFC in the date range match.
        Dim d As New DescargaWS
        With d
            .pathpfx = pathpfx
            .passpfx = passpfx
            .rfcSolicitante = rfcSolicitante
            .fechaInicial = inicio
            .fechaFinal = fin
            .tipoSolicitud = tipoSolicitud.CFDI
            .rfcEmisor = rfcSolicitante
            .rfcReceptor = ""
            .naturaleza = "NATURALEZA"
        End With
        ' Authentication runs first, and its token goes straight into the request. If
        ' authentication fails, the token is "notOK", which the service does not know, so
        ' d.estatus comes back as 300 rather than an exception being raised.
        d.idSolicitud = AsignaIdSolicitud(d, SolicitaDescargaWS(d))
        Return d
    End Function

    <Fact>
    Sub Inicio_LlenaLosCombosYOcultaLaBarra()
        ' Show raises the form's Load event, which fills the combos. The checks expect 24 hour
        ' entries and 60 minute or second entries, each two digits with a leading zero, with "00"
        ' selected.
        Using frm As New frmMenu
            frm.Show()
            For Each cbo As ComboBox In {frm.cboev3, frm.cboag3}
                Assert.Equal(24, cbo.Items.Count)
                Assert.Equal("23", cbo.Items(23))
                Assert.Equal("00", cbo.Text)
            Next
            For Each cbo As ComboBox In {frm.cboev2, frm.cboev1, frm.cboag2, frm.cboag1}
                Assert.Equal(60, cbo.Items.Count)
                Assert.Equal("07", cbo.Items(7))
                Assert.Equal("00", cbo.Text)
            Next
            Assert.False(frm.pbarv.Visible)
        End Using
    End Sub

    <Fact>
    Sub AbreExcel_ListaLaNaturalezaConSuSoporte()
        Using frm As New frmMenu
            frm.Show()
            ' The click lists seven naturaleza lines, and only the first and last are checked.
            frm.btnpru.PerformClick()
            Dim lineas As String() = frm.txtmen.Text.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal(7, lineas.Length)
            Assert.Equal("DoctosRelacionadosEnComplementosDePago [No soportado en enumeraciones]", lineas(0))
            Assert.Equal("FI_CoTipEve [No soportado en enumeraciones]", lineas(6))
        End Using
    End Sub

    <Fact>
    Sub DescargaPaquetes_UnRangoConCfdiDaElIdDeSolicitud()
        Dim d As DescargaWS = Solicita("2026-01-01 00:00:00", "2026-01-31 23:59:59")
        ' d.estatus is a string, so "5000" is compared by its number against OK, which is 5000.
        Assert.True(Trim(d.estatus) = EstatusSolicitudDescarga.OK)
        Assert.True(Guid.TryParse(d.idSolicitud, Nothing))
    End Sub

    <Fact>
    Sub DescargaPaquetes_FechasInvertidasSeRechazanCon301()
        ' The start date is later than the end date, so the service answers 301. ProcessError has
        ' text for 301, but 5004 falls to Case Else, which gives an empty mensaje.
        Dim d As DescargaWS = Solicita("2026-01-31 00:00:00", "2026-01-01 00:00:00")
        Assert.Equal("301", d.estatus)
        Dim msgerror As ErrorSAT = ProcessError(d.estatus)
        Assert.Equal("XML Mal Formado", msgerror.mensaje)
        Assert.NotEqual("", msgerror.observaciones)
        Assert.Equal("", ProcessError("5004").mensaje)
    End Sub

    <Fact>
    Sub DescargaPaquetes_ContrasenaIncorrectaDaNotOKY300()
        ' The wrong password makes the certificate load throw. SolicitaDescargaWS catches this and
        ' returns "notOK". EstErr is cleared first so that the non-empty check proves this call
        ' set it.
        Dim d As New DescargaWS With {.pathpfx = pathpfx, .passpfx = "incorrecta", .rfcSolicitante = rfcSolicitante}
        EstErr = ""
        Dim token As String = SolicitaDescargaWS(d)
        Assert.Equal("notOK", token)
        Assert.NotEqual("", EstErr)
        AsignaIdSolicitud(d, token)
        Assert.Equal("Usuario No Válido", ProcessError(d.estatus).mensaje)
    End Sub

    <Fact>
    Sub GeneraSolicitud_DescargaLosPaquetesDeLaSolicitud()
        Dim id As String = Solicita("2026-01-01 00:00:00", "2026-01-31 23:59:59").idSolicitud
        Using frm As New frmMenu
            frm.Show()
            ' The spaces around the id check that the handler still finds the request after they
            ' are added.
            frm.txtsol.Text = " " & id & " "
            frm.btngn.PerformClick()
            Assert.Contains("Estado : 5000", frm.txtmen.Text)
            Assert.Contains("se descargaron los paquetes", frm.txtmen.Text)
            Assert.True(frm.btngn.Enabled)
        End Using
        ' There must be exactly one folder named after the RFC, the id and a suffix. Its single
        ' package is id_01.zip. The entry names are sorted so the check does not depend on the
        ' order inside the zip.
        Dim carpeta As String = Assert.Single(Directory.GetDirectories(carpetaMain, rfcSolicitante & "_" & id & "_*"))
        Using zip As New ZipArchive(File.OpenRead(Path.Combine(carpeta, id & "_01.zip")))
            Assert.Equal({"A-001.xml", "A-002.xml"}, zip.Entries.Select(Function(e) e.Name).OrderBy(Function(n) n))
        End Using
    End Sub

    <Fact>
    Sub GeneraSolicitud_UnIdDesconocidoNoTienePaquetes()
        Using frm As New frmMenu
            frm.Show()
            ' A new GUID was never registered as a request, so verification answers 5004 and the
            ' form reports that no packages exist.
            frm.txtsol.Text = Guid.NewGuid().ToString()
            frm.btngn.PerformClick()
            Assert.Contains("Estado : 5004", frm.txtmen.Text)
            Assert.Contains("No hay paquetes para descargar", frm.txtmen.Text)
        End Using
    End Sub

    <Fact>
    Sub DelFolderZip_GuardaElLibroEnPathexcel()
        Dim libro As String = Path.Combine(pathexcel, "Prueba1.xlsx")
        ' The old workbook is deleted first, so File.Exists can only pass if this click wrote the
        ' file. File.Delete does not throw when the file is already missing.
        File.Delete(libro)
        Using frm As New frmMenu
            frm.Show()
            ' Under Mono the handler's Finally ends in ReleaseComObject's "Value must be a Com
            ' object.": there is no COM here.
            Record.Exception(Sub() frm.btncarpz.PerformClick())
        End Using
        Assert.True(File.Exists(libro))
        ' SaveAs writes one tab-separated line per row in row order, so the first line holds row
        ' 1's cells.
        Assert.Equal("Prueba 1 - Fila 1", File.ReadAllLines(libro)(0))
    End Sub
End Class
