' A sale copied from ElProgreso.accdb; the motives of the listed debts.
Public Class MigracionTests
    Implements IDisposable
    Private ReadOnly a As New Ayudantes()
    ''' <summary>
    ''' Dispose deletes this file and clears gb_pasar_bd_nueva so later tests do not copy sales when
    ''' a debt is selected.
    ''' </summary>
    Private ReadOnly progreso As String = IO.Path.Combine(Application.StartupPath, "ElProgreso.accdb")

    Public Sub Dispose() Implements IDisposable.Dispose
        gb_pasar_bd_nueva = ""
        a.Dispose()
        IO.File.Delete(progreso)
    End Sub

    ' ElProgreso.accdb (a SQLite file) with sale 7 of two lines and one voucher, as a ticket and
    ' as a boleta; an article code and an email hold an apostrophe.
    Private Sub Venta()
        ' Attaching lets the file's tables be created with the same columns as the local ones, and
        ' DETACH releases the file for the screen and for deletion.
        a.Datos("ATTACH DATABASE '" & progreso & "' AS p")
        For Each fin In {"", "_boletas"}
            ' The doubled quotes store single apostrophes in an article code and an email, which
            ' the copy must carry through intact.
            a.Datos("CREATE TABLE p.tbllinea_ventas" & fin & " AS SELECT * FROM tbllinea_ventas" & fin & ";" &
                    "CREATE TABLE p.tblClientes_Comprobantes" & fin & " AS SELECT * FROM tblClientes_Comprobantes" & fin & ";" &
                    "INSERT INTO p.tbllinea_ventas" & fin & " (Num_Ticket, Cod_Art, Cant, Marcar, Promo, margen) VALUES (7, 'A1', 2, 'True', 'False', 'False'), (7, 'A''2', 1, 'False', 'False', 'False');" &
                    "INSERT INTO p.tblClientes_Comprobantes" & fin & " (Num_Ticket, Total, Modificado, Modificando, legajomostrador, legajodespachante, chkFiscal, CorreoElectronicoAviso, CorreoElectronico) " &
                    "VALUES (7, 150, 'False', 'False', 'real', 'real', 'False', 'False', 'o''neil@correo.es')")
        Next
        a.Datos("DETACH DATABASE p")
    End Sub

    <Fact>
    Public Sub Copia_las_lineas_y_el_comprobante_de_la_venta()
        Dim f = a.Abrir()
        ' Before Venta the file does not exist, so this call must copy nothing rather than fail.
        f.PasarABDNueva(7, False)
        Assert.Equal(0L, a.Valor("SELECT COUNT(*) FROM tbllinea_ventas"))
        Venta()
        ' With False the sale goes to the ticket tables, with both lines and the voucher, while
        ' the boleta tables stay empty.
        f.PasarABDNueva(7, False)
        Assert.Equal("A1 A'2", a.Valor("SELECT group_concat(Cod_Art, ' ') FROM tbllinea_ventas WHERE Num_Ticket = '7'"))
        Assert.Equal("150 o'neil@correo.es", a.Valor("SELECT group_concat(Total || ' ' || CorreoElectronico) FROM tblClientes_Comprobantes WHERE Num_Ticket = '7'"))
        Assert.Equal(0L, a.Valor("SELECT COUNT(*) FROM tbllinea_ventas_boletas"))
    End Sub

    <Fact>
    Public Sub Al_elegir_una_deuda_pasa_las_boletas_y_lista_los_motivos_de_todas()
        a.Deuda(7, 1, "Ana", 100, 0)
        a.Deuda(12, 2, "Luis", 40, 0)
        a.Datos("INSERT INTO Motivos (Codigo_Cta_Cont, Motivo, Fecha) VALUES (7, 'Zapatos', '2024-03-01'), (12, 'Camisa', '2024-03-02')")
        Venta()
        ' With ct_si, selecting a debt copies the boletas, and Ana's account 7 matches ticket 7 in
        ' the file.
        gb_pasar_bd_nueva = ct_si
        Dim f = a.Abrir()
        a.Pulsar(f.grid_Deudas, 0, "Cliente")
        Assert.Equal(2L, a.Valor("SELECT COUNT(*) FROM tbllinea_ventas_boletas WHERE Num_Ticket = '7'"))
        Assert.Equal(1L, a.Valor("SELECT COUNT(*) FROM tblClientes_Comprobantes_boletas WHERE Num_Ticket = '7'"))
        ' The motives of both debts are listed, not only those of the selected one.
        Assert.Equal({"Zapatos", "Camisa"}, Ayudantes.Visibles(f.grid_Motivos, "MOTIVO"))
    End Sub
End Class
