Imports System.IO
Imports Utilidades.Programa
Imports ClientesConDeuda.clases
Imports ClientesConDeuda.Messagebox
Imports Utilidades

Partial Public Class frmClientesConDeuda
    Inherits Form


    ' Runs the statement on the screen's database.
    Private Sub Insert_BD_Local(ByVal tabla As String, ByVal valores As String, ByVal campo As String, ByVal fichero As Boolean, ByVal extra As String)
        Me.conexBD.Insert_BD_Local(tabla, valores, campo, fichero, extra)
    End Sub

    Public Sub PasarABDNueva(ByVal numventa As Long, ByVal esboleta As Boolean)
        Dim bd As String
        bd = "ElProgreso.accdb"
        If File.Exists(Application.StartupPath & "\" & bd) Then
            Dim strarConexionAcc As String()
            strarConexionAcc = GenerarStrArrConexion()
            strarConexionAcc(CONEXION_PROVIDER) = "Microsoft.ACE.OLEDB.12.0"
            strarConexionAcc(CONEXION_PATH) = Application.StartupPath
            strarConexionAcc(CONEXION_BD) = bd
            strarConexionAcc(CONEXION_PASS) = ""
            Dim cnAcc As OleDb.OleDbConnection
            cnAcc = New OleDb.OleDbConnection(String.Concat(strarConexionAcc))
            If cnAcc.State = ConnectionState.Closed Then cnAcc.Open()
            Dim dbAcc As New Utilidades.ConexionBD(cnAcc)
            Dim comprobanteBuscado As String = "tbllinea_ventas"
            If esboleta Then
                comprobanteBuscado = "tbllinea_ventas_boletas"
            End If
            Dim rderw As DataTableReader = dbAcc.ConsultaBD_DataTableReader("SELECT * FROM " & comprobanteBuscado & " WHERE Num_Ticket=" & numventa)
            Dim q As String
            While rderw.Read
                q = "INSERT INTO " & comprobanteBuscado & "(Num_Ticket, Cod_Art, Cant, Precio, Costo, Precio__IVA, Precio__IVA___Ganancia, IVA1, Total, Total__IVA, Ganancia1, [Code Articulo], Marcar, Promo, [Precio__IVA___Ganancia (sin ganancia)], [Precio__IVA (sin iva)], [Nombre__iva], [Nombre__ganancia], fecha, hora, numlinea, FechaVenta, REM, Codigo_BD, Rubro, SubRubro, Talle, Color, IdListados, FechaCobranzaImpresa, margen,[Precio de IVA___Ganancia sin Descuento],[Precio de Iva sin Ganancia sin Descuento],Cant_Mayorista,Precio_Mayorista,Precio__IVA___Ganancia_Mayorista,Precio__IVA_Mayorista,Descuento,MarcaRubro,IdListadosPlat)"
                q = q & " VALUES ('" & numventa & "'"
                q = q & ",'" & rderw.Item("Cod_Art") & "'"
                q = q & ",'" & rderw.Item("Cant") & "'"
                q = q & ",'" & rderw.Item("Precio") & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Costo")), 0, rderw.Item("Costo")) & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Precio__IVA")), 0, rderw.Item("Precio__IVA")) & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Precio__IVA___Ganancia")), 0, rderw.Item("Precio__IVA___Ganancia")) & "'"
                q = q & ",'" & rderw.Item("IVA1") & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Total")), 0, rderw.Item("Total")) & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Total__IVA")), 0, rderw.Item("Total__IVA")) & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Ganancia1")), 0, rderw.Item("Ganancia1")) & "'"
                q = q & ",'" & rderw.Item("Code Articulo") & "'"
                q = q & ",'" & IIf(rderw.Item("Marcar") = True, "true", "false") & "'"
                q = q & ",'" & IIf(rderw.Item("Promo") = True, "true", "false") & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Precio__IVA___Ganancia (sin ganancia)")), 0, rderw.Item("Precio__IVA___Ganancia (sin ganancia)")) & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Precio__IVA (sin iva)")), 0, rderw.Item("Precio__IVA (sin iva)")) & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Nombre__iva")), "", rderw.Item("Nombre__iva")) & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Nombre__ganancia")), 0, rderw.Item("Nombre__ganancia")) & "'"

                q = q & ",'" & Date.Now.ToShortDateString & "','" & DateTime.Now.ToShortTimeString & "'"

                q = q & ",'" & rderw.Item("numlinea") & "'"
                q = q & ",'" & rderw.Item("FechaVenta") & "'"
                q = q & ",'" & rderw.Item("REM") & "'"
                q = q & ",'" & rderw.Item("Codigo_BD") & "'"
                q = q & ",'" & rderw.Item("Rubro") & "'"
                q = q & ",'" & rderw.Item("SubRubro") & "'"
                q = q & ",'" & rderw.Item("Talle") & "'"
                q = q & ",'" & rderw.Item("Color") & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("IdListados")), 0, rderw.Item("IdListados")) & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("FechaCobranzaImpresa")), "1/1/1990", rderw.Item("FechaCobranzaImpresa")) & "'"
                q = q & ",'" & IIf(rderw.Item("margen") = "True", "true", "false") & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Precio de IVA___Ganancia sin Descuento")), 0, rderw.Item("Precio de IVA___Ganancia sin Descuento")) & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Precio de Iva sin Ganancia sin Descuento")), 0, rderw.Item("Precio de Iva sin Ganancia sin Descuento")) & "'"

                q = q & ",'" & IIf(IsDBNull(rderw.Item("Cant_Mayorista")), 0, rderw.Item("Cant_Mayorista")) & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Precio_Mayorista")), 0, rderw.Item("Precio_Mayorista")) & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Precio__IVA___Ganancia_Mayorista")), 0, rderw.Item("Precio__IVA___Ganancia_Mayorista")) & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Precio__IVA_Mayorista")), 0, rderw.Item("Precio__IVA_Mayorista")) & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("Descuento")), 0, rderw.Item("Descuento")) & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("MarcaRubro")), 0, rderw.Item("MarcaRubro")) & "'"
                q = q & ",'" & IIf(IsDBNull(rderw.Item("IdListadosPlat")), 0, rderw.Item("IdListadosPlat")) & "')"

                If esboleta Then
                    Insert_BD_Local("INSERT_BD_BOLETAS", q, "", True, "")
                Else
                    Insert_BD_Local("INSERT_BD", q, "", True, "")
                End If

            End While
            rderw.Close()

            comprobanteBuscado = "tblClientes_Comprobantes"
            If esboleta Then
                comprobanteBuscado = "tblClientes_Comprobantes_boletas"
            End If
            Dim qrr As String = "SELECT * FROM " & comprobanteBuscado & " WHERE Num_Ticket=" & numventa
            Dim rdr As DataTableReader = dbAcc.ConsultaBD_DataTableReader(qrr)
            Dim q2 As String
            While rdr.Read
                q2 = "INSERT INTO " & comprobanteBuscado & "(Num_Ticket, Fecha_Venta, Estado, [Efectivo Recibio], Vuelto, [Efectivo entregado], Total, [Total Recibio], Fecha_Reserva, Fecha_Entrega, [Total c/ Descuento], Descuento, Modificado, Modificando, Descuento_Modificado, Total_Modificado, Num_Ticket_Antiguo, Fecha_Entrega_Nueva, numlineaCliente, REM, Codigo_BD, Cliente_Vendedor, [N° factura], CUIT, legajomostrador, legajodespachante, Totalpagosdieta, chkFiscal, CorreoElectronico, ContactoCorreoElectronico, CorreoElectronicoAviso, CAE, VencimientoCAE, TipoFactura, PuntoVenta,codigoseguridad,tokendnitucuit)"
                q2 = q2 & " VALUES ('" & numventa & "'"
                q2 = q2 & ",'" & rdr.Item("Fecha_Venta") & "'"
                q2 = q2 & ",'" & rdr.Item("Estado") & "'"
                q2 = q2 & ",'" & rdr.Item("Efectivo Recibio") & "'"
                q2 = q2 & ",'" & rdr.Item("Vuelto") & "'"
                q2 = q2 & ",'" & rdr.Item("Efectivo entregado") & "'"
                q2 = q2 & ",'" & rdr.Item("Total") & "'"
                q2 = q2 & ",'" & rdr.Item("Total Recibio") & "'"
                q2 = q2 & ",'" & rdr.Item("Fecha_Reserva") & "'"
                q2 = q2 & ",'" & rdr.Item("Fecha_Entrega") & "'"
                q2 = q2 & ",'" & rdr.Item("Total c/ Descuento") & "'"
                q2 = q2 & ",'" & rdr.Item("Descuento") & "'"
                q2 = q2 & ",'" & IIf(rdr.Item("Modificado") = "True", "true", "false") & "'"
                q2 = q2 & ",'" & IIf(rdr.Item("Modificando") = "True", "true", "false") & "'"
                q2 = q2 & ",'" & rdr.Item("Descuento_Modificado") & "'"
                q2 = q2 & ",'" & rdr.Item("Total_Modificado") & "'"
                q2 = q2 & ",'" & rdr.Item("Num_Ticket_Antiguo") & "'"
                q2 = q2 & ",'" & rdr.Item("Fecha_Entrega_Nueva") & "'"
                q2 = q2 & ",'" & rdr.Item("numlineaCliente") & "'"
                q2 = q2 & ",'" & rdr.Item("REM") & "'"
                q2 = q2 & ",'" & rdr.Item("Codigo_BD") & "'"
                q2 = q2 & ",'" & rdr.Item("Cliente_Vendedor") & "'"
                q2 = q2 & ",'" & rdr.Item("N° factura") & "'"
                q2 = q2 & ",'" & rdr.Item("CUIT") & "'"
                q2 = q2 & ",'" & IIf(rdr.Item("legajomostrador") = "real", "false", "true") & "'"
                q2 = q2 & ",'" & IIf(rdr.Item("legajodespachante") = "real", "false", "true") & "'"
                q2 = q2 & ",'" & rdr.Item("Totalpagosdieta") & "'"
                q2 = q2 & ",'" & IIf(rdr.Item("chkFiscal") = "True", "true", "false") & "'"
                q2 = q2 & ",'" & rdr.Item("CorreoElectronico") & "'"
                q2 = q2 & ",'" & rdr.Item("ContactoCorreoElectronico") & "'"
                q2 = q2 & ",'" & IIf(rdr.Item("CorreoElectronicoAviso") = "True", "true", "false") & "'"
                q2 = q2 & ",'" & IIf(IsDBNull(rdr.Item("CAE")), "", rdr.Item("CAE")) & "'"
                q2 = q2 & ",'" & IIf(IsDBNull(rdr.Item("VencimientoCAE")), "1/1/2000", rdr.Item("VencimientoCAE")) & "'"
                q2 = q2 & ",'" & IIf(IsDBNull(rdr.Item("TipoFactura")), 0, rdr.Item("TipoFactura")) & "'"
                q2 = q2 & ",'" & IIf(IsDBNull(rdr.Item("PuntoVenta")), 0, rdr.Item("PuntoVenta")) & "'"
                q2 = q2 & ",'" & IIf(IsDBNull(rdr.Item("codigoseguridad")), "", rdr.Item("codigoseguridad")) & "'"
                q2 = q2 & ",'" & IIf(IsDBNull(rdr.Item("tokendnitucuit")), "", rdr.Item("tokendnitucuit")) & "')"
                If esboleta Then
                    Insert_BD_Local("INSERT_BD_BOLETAS", q2, "", True, "")
                Else
                    Insert_BD_Local("INSERT_BD_boletas", q2, "", True, "")
                End If
            End While
            rdr.Close()
            cnAcc.Close()
        End If
    End Sub

End Class
