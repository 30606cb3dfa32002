' Windows Forms menu that sends bulk download requests to a web service and fetches the packages
' of an earlier request by its id. It also lists category names against enumeration support and
' starts Excel through COM interop as a check. The Load handler must run first, since it fills
' ListaNaturaleza and the hour, minute and second combo boxes that btndesc_Click reads.
' btndesc_Click gets a token from SolicitaDescargaWS and hands it to AsignaIdSolicitud for the
' request id. btngn_Click passes the SolicitaDescargaWS result to ProcesaPaquetes, and calls
' DescargaPaquetes only on status "5000" with package ids.
Imports Microsoft.Office.Interop
Imports Lanvalor.WsDescarga

Public Class frmMenu
    ''' <summary>
    ''' Filled by CatalogoNaturaleza at load and read only by CargaNaturaleza.
    ''' </summary>
    Private ListaNaturaleza As List(Of String) = New List(Of String)
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub CatalogoNaturaleza()
        ' Clearing first means a repeated call leaves the same seven names, not duplicates.
        ListaNaturaleza.Clear()
        ListaNaturaleza.Add("DoctosRelacionadosEnComplementosDePago")
        ListaNaturaleza.Add("FormasDePagoEnComplementosDePago")
        ListaNaturaleza.Add("Perceptor")
        ListaNaturaleza.Add("Percepciones")
        ListaNaturaleza.Add("CamposComplementariosEnNomina")
        ListaNaturaleza.Add("FI_CoModal")
        ListaNaturaleza.Add("FI_CoTipEve")
    End Sub

    Private Sub frmMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The catalog and combo boxes are filled before any button can read them; the progress bar
        ' stays hidden until an operation starts.
        Call CatalogoNaturaleza()
        Call catalogoHorario()
        pbarv.Visible = False
    End Sub

    ''' <summary>
    ''' The boxes ending in 3 hold hours 00 to 23, and those ending in 2 and 1 hold 00 to 59.
    ''' btndesc_Click reads them as hour, minute and second for the start (ev) and end (ag) of the
    ''' range.
    ''' </summary>
    Private Sub catalogoHorario()
        cboev3.Items.Clear()
        cboev2.Items.Clear()
        cboev1.Items.Clear()
        cboag3.Items.Clear()
        cboag2.Items.Clear()
        cboag1.Items.Clear()
        Dim C As String = ""
        Dim intc As Integer = 0
        For intc = 0 To 23
            C = CStr(intc)
            ' 0 to 9 get a leading zero. For example, 7 becomes "07" and 23 stays "23".
            If intc < 10 Then
                C = "0" & C
            End If
            cboev3.Items.Add(C)
            cboag3.Items.Add(C)
        Next
        ' Minutes and seconds share one 00 to 59 list, padded the same way as hours.
        For intc = 0 To 59
            C = CStr(intc)
            If intc < 10 Then
                C = "0" & C
            End If
            cboev2.Items.Add(C)
            cboev1.Items.Add(C)
            cboag2.Items.Add(C)
            cboag1.Items.Add(C)
        Next
        ' The defaults make an untouched range run from midnight, such as "yyyy-MM-dd 00:00:00"
        ' for each picked date.
        cboev3.Text = "00"
        cboev2.Text = "00"
        cboev1.Text = "00"

        cboag3.Text = "00"
        cboag2.Text = "00"
        cboag1.Text = "00"
    End Sub

    ''' <summary>
    ''' Each name gets a tag from DescargaMasiva.ExisteEnum and its own line. DoEvents lets the text
    ''' box repaint after each line while the loop runs.
    ''' </summary>
    Private Sub CargaNaturaleza(sender As Object, e As EventArgs) Handles btnpru.Click
        txtmen.Text = ""
        For Each item As String In ListaNaturaleza
            txtmen.Text &= item
            If DescargaMasiva.ExisteEnum(item) Then
                txtmen.Text &= " [Soportado en enumeraciones]"
            Else
                txtmen.Text &= " [No soportado en enumeraciones]"
            End If
            txtmen.Text &= vbCrLf
            Application.DoEvents()
        Next
    End Sub

    Private Sub btndesc_Click(sender As Object, e As EventArgs) Handles btndesc.Click
        pbarv.Visible = False
        Cursor = Cursors.WaitCursor
        btndesc.Enabled = False

        ' The request always sends this fixed nature text, whatever the list holds.
        Const naturaleza As String = "NATURALEZA"
        Dim token As String

        Call AppBrStart(pbarv)

        ' The combo texts are joined as typed. A picked date with 08, 05 and 00 gives that date
        ' followed by " 08:05:00".
        Dim c_inicio As String = dtpev.Value.ToString("yyyy-MM-dd") & " " & cboev3.Text & ":" & cboev2.Text & ":" & cboev1.Text
        Dim c_final As String = dtpag.Value.ToString("yyyy-MM-dd") & " " & cboag3.Text & ":" & cboag2.Text & ":" & cboag1.Text

        Dim DescargaWS As New DescargaWS
        With DescargaWS
            .pathpfx = pathpfx
            .passpfx = passpfx
            .rfcSolicitante = rfcSolicitante
            .fechaInicial = c_inicio
            .fechaFinal = c_final
            .tipoSolicitud = tipoSolicitud.CFDI
            ' The issuer RFC is the requester's own RFC, and the receiver RFC is left blank.
            .rfcEmisor = rfcSolicitante
            .rfcReceptor = ""
            .naturaleza = naturaleza
        End With

        ' The token feeds AsignaIdSolicitud. The estatus tested next is read from the DescargaWS
        ' object after both calls.
        token = SolicitaDescargaWS(DescargaWS)
        DescargaWS.idSolicitud = AsignaIdSolicitud(DescargaWS, token)

        ' Trim strips padding around the status before it is compared with OK.
        If Trim(DescargaWS.estatus) = EstatusSolicitudDescarga.OK Then
            Cursor = Cursors.Default
            Dim msg As String = MsgRGB1 & "Se solicitó correctamente la descarga:" &
                DescargaWS.idSolicitud & vbCrLf &
                "Fecha de ventas Inicio :" & DescargaWS.fechaInicial &
                "  Fecha de ventas Fin : " & DescargaWS.fechaFinal &
                vbCrLf & vbCrLf & "Naturaleza de la Solicitud : " & DescargaWS.naturaleza
            Call AppBrStart(pbarv)
            txtmen.Text &= vbCrLf & vbCrLf & "Id de Solicitud = " & DescargaWS.idSolicitud
            MsgBox(msg, vbOKOnly + vbInformation, "")
        Else
            ' ProcessError turns the status into an ErrorSAT, whose evento, mensaje and
            ' observaciones fill the rejection text.
            Dim msgerror As ErrorSAT = ProcessError(DescargaWS.estatus)
            Dim msgerr As String = ""

            msgerr &= "Se Rechazó la siguiente Solicitud: "
            msgerr &= vbCrLf & vbCrLf & "Naturaleza de la Solicitud : " & DescargaWS.naturaleza
            msgerr &= vbCrLf & "Fecha de ventas Inicio :" & DescargaWS.fechaInicial & "  Fecha de ventas Fin : " & DescargaWS.fechaFinal
            msgerr &= vbCrLf & "Estatus de la Solicitud : " & msgerror.evento
            msgerr &= vbCrLf & "Mensaje de la Solicitud :" & msgerror.mensaje

            ' Observations are added only when the error has a non-empty message.
            If Len(msgerror.mensaje) > 0 Then
                msgerr &= vbCrLf & "Observaciones de la Solicitud : " & msgerror.observaciones
            End If

            MsgBox(msgerr, vbOKOnly + vbExclamation, "")
        End If
        ' Both branches end here, so the cursor, the button and the hidden bar are always
        ' restored.
        Me.Cursor = Cursors.Default
        btndesc.Enabled = True
        pbarv.Hide()
    End Sub

    Private Sub btngn_Click(sender As Object, e As EventArgs) Handles btngn.Click
        ' The id is trimmed first, so an id of only spaces is refused as empty.
        txtsol.Text = Trim(txtsol.Text)

        If txtsol.Text = "" Then
            MsgBox("Escriba el ID de la solicitud", vbOKOnly + vbExclamation, "")
            Exit Sub
        End If

        btngn.Enabled = False
        txtmen.Text = ""

        Dim DescargaWS As New DescargaWS
        DescargaWS.idSolicitud = txtsol.Text
        DescargaWS.rfcSolicitante = rfcSolicitante
        DescargaWS.pathpfx = pathpfx
        DescargaWS.passpfx = passpfx
        DescargaWS.carpeta = carpetaMain
        ' The package name is RFC, id and a number from Random.Next(0, 100), which gives 0 to 99.
        ' For example, RFC "ABC", id "123" and 42 give "ABC_123_42".
        Dim carpetaRFC = DescargaWS.rfcSolicitante & "_" & DescargaWS.idSolicitud & "_"
        Dim carpetaRandom As Integer = New Random().Next(0, 100)
        Dim carpeta As String = carpetaRFC & carpetaRandom.ToString
        DescargaWS.filezip = carpeta
        ' EstErr is cleared so the message below shows only the error from this call.
        EstErr = ""
        Dim flag_proc As String = SolicitaDescargaWS(DescargaWS)

        ' Only "notOK" stops here. Any other value goes on to ProcesaPaquetes as its second
        ' argument.
        If flag_proc = "notOK" Then
            MsgBox("No se pudo solicitar descarga, mensaje de error: " & EstErr, vbOKOnly + vbExclamation, "")
            btngn.Enabled = True
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Call AppBrStart(pbarv)

        Dim res As Respuesta = ProcesaPaquetes(DescargaWS, flag_proc)
        txtmen.Text &= vbCrLf & vbCrLf & "Respuesta del web service - Estado : " & res.CodEstatus & "  | Mensaje =  : " & res.Mensaje
        Call AppBrStart(pbarv)
        ' This note is written on any status. With status "5000" and no ids, a message box follows
        ' as well.
        If res.IdsPaquetes Is Nothing Then
            txtmen.Text &= vbCrLf & "No hay paquetes para descargar"
        End If
        Call AppBrStart(pbarv)
        ' "5000" is the only status that leads to a package download.
        If res.CodEstatus = "5000" Then
            If Not res.IdsPaquetes Is Nothing Then
                Call AppBrStart(pbarv)
                Dim res1 As Respuesta = DescargaPaquetes(DescargaWS, res.IdsPaquetes)
                ' The bar is hidden early, and the success line is added, only when the download
                ' also returns "5000".
                If res1.CodEstatus = "5000" Then
                    Call AppBrStart(pbarv)
                    pbarv.Hide()
                    txtmen.Text &= vbCrLf & vbCrLf & "Respuesta de descarga de paquetes - Estatus = 5000  se descargaron los paquetes"
                End If
                txtmen.Text &= vbCrLf & vbCrLf & "Respuesta del web service - Estado : " & res1.CodEstatus & "  | Mensaje =  : " & res1.Mensaje
            Else
                MsgBox("No hay paquetes para descargar" _
                       , vbOKOnly + vbExclamation, "")
            End If
        End If
        ' Every path past the flag check ends here, restoring the cursor, the bar and the button.
        Call AppBrStart(pbarv)
        Me.Cursor = Cursors.Default
        pbarv.Hide()

        btngn.Enabled = True
    End Sub

    ''' <summary>
    ''' Starts Excel only to show that it loads. The Finally block quits it and releases the COM
    ''' object whether the start worked or not.
    ''' </summary>
    Private Sub btnexc_Click(sender As Object, e As EventArgs) Handles btnexc.Click
        Dim ObjExcel As Microsoft.Office.Interop.Excel.Application = Nothing
        Try
            ObjExcel = New Microsoft.Office.Interop.Excel.Application

            MessageBox.Show(ObjExcel.Name & " Startup Success...")
        Catch ex As Exception
            If ex.InnerException Is Nothing Then
                MessageBox.Show(ex.Message)
            Else
                MessageBox.Show(ex.InnerException.Message)
            End If
        Finally
            If (ObjExcel IsNot Nothing) Then
                ObjExcel.Quit()
                ' ReleaseComObject returns the remaining reference count, so the loop repeats
                ' until it reaches zero.
                While (System.Runtime.InteropServices.Marshal.ReleaseComObject(ObjExcel) > 0)
                End While
            End If
            ObjExcel = Nothing
        End Try
    End Sub

    Private Sub btncarpz_Click(sender As Object, e As EventArgs) Handles btncarpz.Click
        ' CreateObject starts Excel before the Try. A failure to start is therefore not caught by
        ' this handler.
        Dim ObjExcel As Excel.Application = CType(CreateObject("Excel.Application"), Excel.Application)
        Try
            ObjExcel.DefaultFilePath = pathexcel
            Dim NombreDePrueba As String = "Prueba1"
            ' A file already at pathexcel\Prueba1.xlsx is deleted, so SaveAs writes a fresh
            ' workbook there.
            Dim FileToSave As String = pathexcel & "\" & NombreDePrueba & ".xlsx"
            If IO.File.Exists(FileToSave) Then
                IO.File.Delete(FileToSave)
            End If
            Dim objworkbook As Excel.Workbook = ObjExcel.Workbooks.Add
            Dim workSheet As Excel.Worksheet = objworkbook.ActiveSheet
            Dim filaInicial As Integer = 1
            ' Rnd gives a value from 0 up to but below 1, so the row count runs from 1 to 100. For
            ' example, 0.5 gives Int(50.5) = 50 rows.
            Dim filaFinal As Integer = CInt(Int((100 - 1 + 1) * Rnd() + 1))
            For fila As Integer = filaInicial To filaFinal
                workSheet.Cells(fila, 3).Formula = "Prueba 1 - Fila " & CStr(fila)
            Next
            objworkbook.SaveAs(FileToSave)
            ' Quit runs here and again in Finally, which also releases the COM references.
            ObjExcel.Quit()

            If IO.File.Exists(FileToSave) Then
                ' Process.Start opens the saved workbook with the program set for .xlsx files.
                Process.Start(FileToSave)
            End If

        Catch ex As Exception
            If ex.InnerException Is Nothing Then
                MessageBox.Show(ex.Message)
            Else
                MessageBox.Show(ex.InnerException.Message)
            End If
        Finally
            If (ObjExcel IsNot Nothing) Then
                ObjExcel.Quit()
                While (System.Runtime.InteropServices.Marshal.ReleaseComObject(ObjExcel) > 0)
                End While
            End If
            ObjExcel = Nothing
        End Try

    End Sub

End Class
