Imports System.IO
Imports Utilidades.Programa
Imports ClientesConDeuda.clases
Imports ClientesConDeuda.Messagebox
Imports Utilidades

Partial Public Class frmClientesConDeuda
    Inherits Form


    ' Runs the statement on the screen's database, with the values of its "?" marks.
    Private Sub Insert_BD_Local(ByVal tabla As String, ByVal valores As String, ByVal campo As String, ByVal fichero As Boolean, ByVal extra As String, ByVal ParamArray parametros() As Object)
        ' The parameter array goes on as a single array, so its values reach the "?" marks in the
        ' same order they were added.
        Me.conexBD.Insert_BD_Local(tabla, valores, campo, fichero, extra, parametros)
    End Sub

    ''' <summary>
    ''' Copies one sale, numbered numventa, from an Access database file in the start-up folder into
    ''' the screen's database. Its lines are copied first, then its header rows. When esboleta is
    ''' True, the _boletas tables and the "INSERT_BD_BOLETAS" name are used. If the file is missing,
    ''' nothing happens and no error is raised.
    ''' </summary>
    Public Sub PasarABDNueva(ByVal numventa As Long, ByVal esboleta As Boolean)
        Dim bd As String
        bd = "ElProgreso.accdb"
        If File.Exists(Application.StartupPath & "\" & bd) Then
            Dim strarConexionAcc As String()
            strarConexionAcc = GenerarStrArrConexion()
            ' String.Concat adds nothing between the pieces, so the connection string is the
            ' array's slots in index order. Only the provider, folder, file and password slots are
            ' set here.
            strarConexionAcc(CONEXION_PROVIDER) = "Microsoft.ACE.OLEDB.12.0"
            strarConexionAcc(CONEXION_PATH) = Application.StartupPath
            strarConexionAcc(CONEXION_BD) = bd
            strarConexionAcc(CONEXION_PASS) = ""
            Dim cnAcc As OleDb.OleDbConnection
            cnAcc = New OleDb.OleDbConnection(String.Concat(strarConexionAcc))
            ' A freshly created connection is closed, so it is always opened here. It stays open
            ' for both queries and is closed only at the end.
            If cnAcc.State = ConnectionState.Closed Then cnAcc.Open()
            Dim dbAcc As New Utilidades.ConexionBD(cnAcc)
            ' The same table name is used for both the SELECT and the INSERT, so rows go back into
            ' a table of the same name.
            Dim comprobanteBuscado As String = "tbllinea_ventas"
            If esboleta Then
                comprobanteBuscado = "tbllinea_ventas_boletas"
            End If
            ' numventa is a Long that is concatenated as a number, so Num_Ticket is compared
            ' numerically. The table name can only be one of the two literals above.
            Dim rdrLineas As DataTableReader = dbAcc.ConsultaBD_DataTableReader("SELECT * FROM " & comprobanteBuscado & " WHERE Num_Ticket=" & numventa)
            Dim q As String
            While rdrLineas.Read
                ' The column list has 40 entries. The values below are added in exactly this
                ' order, so a new column needs its value added at the matching position.
                q = "INSERT INTO " & comprobanteBuscado & "(Num_Ticket, Cod_Art, Cant, Precio, Costo, Precio__IVA, Precio__IVA___Ganancia, IVA1, Total, Total__IVA, Ganancia1, [Code Articulo], Marcar, Promo, [Precio__IVA___Ganancia (sin ganancia)], [Precio__IVA (sin iva)], [Nombre__iva], [Nombre__ganancia], fecha, hora, numlinea, FechaVenta, REM, Codigo_BD, Rubro, SubRubro, Talle, Color, IdListados, FechaCobranzaImpresa, margen,[Precio de IVA___Ganancia sin Descuento],[Precio de Iva sin Ganancia sin Descuento],Cant_Mayorista,Precio_Mayorista,Precio__IVA___Ganancia_Mayorista,Precio__IVA_Mayorista,Descuento,MarcaRubro,IdListadosPlat)"
                ' The first value is numventa rather than the row's own Num_Ticket. They are
                ' equal, because only rows with that Num_Ticket were selected.
                Dim valores As New List(Of Object) From {numventa}
                valores.Add(rdrLineas.Item("Cod_Art"))
                valores.Add(rdrLineas.Item("Cant"))
                valores.Add(rdrLineas.Item("Precio"))
                ' A DBNull amount is sent as 0. IIf evaluates both branches, but each branch is
                ' only a column read.
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Costo")), 0, rdrLineas.Item("Costo")))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Precio__IVA")), 0, rdrLineas.Item("Precio__IVA")))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Precio__IVA___Ganancia")), 0, rdrLineas.Item("Precio__IVA___Ganancia")))
                valores.Add(rdrLineas.Item("IVA1"))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Total")), 0, rdrLineas.Item("Total")))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Total__IVA")), 0, rdrLineas.Item("Total__IVA")))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Ganancia1")), 0, rdrLineas.Item("Ganancia1")))
                valores.Add(rdrLineas.Item("Code Articulo"))
                ' Marcar and Promo are sent as the text "true" or "false" rather than as Boolean
                ' values.
                valores.Add(IIf(rdrLineas.Item("Marcar") = True, "true", "false"))
                valores.Add(IIf(rdrLineas.Item("Promo") = True, "true", "false"))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Precio__IVA___Ganancia (sin ganancia)")), 0, rdrLineas.Item("Precio__IVA___Ganancia (sin ganancia)")))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Precio__IVA (sin iva)")), 0, rdrLineas.Item("Precio__IVA (sin iva)")))
                ' A missing Nombre__iva becomes an empty string, while a missing Nombre__ganancia
                ' becomes 0.
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Nombre__iva")), "", rdrLineas.Item("Nombre__iva")))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Nombre__ganancia")), 0, rdrLineas.Item("Nombre__ganancia")))

                ' The fecha and hora columns (positions 19 and 20) get the current date and time
                ' as short strings in the current culture, not the source row's values.
                valores.AddRange({Date.Now.ToShortDateString, DateTime.Now.ToShortTimeString})

                valores.Add(rdrLineas.Item("numlinea"))
                valores.Add(rdrLineas.Item("FechaVenta"))
                valores.Add(rdrLineas.Item("REM"))
                valores.Add(rdrLineas.Item("Codigo_BD"))
                valores.Add(rdrLineas.Item("Rubro"))
                valores.Add(rdrLineas.Item("SubRubro"))
                valores.Add(rdrLineas.Item("Talle"))
                valores.Add(rdrLineas.Item("Color"))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("IdListados")), 0, rdrLineas.Item("IdListados")))
                ' A DBNull FechaCobranzaImpresa is replaced by the literal date text shown, in
                ' whatever form that text is parsed on insert.
                valores.Add(IIf(IsDBNull(rdrLineas.Item("FechaCobranzaImpresa")), "1/1/1990", rdrLineas.Item("FechaCobranzaImpresa")))
                ' margen is compared with the text "True", unlike Marcar and Promo, but the output
                ' is the same "true" or "false" text.
                valores.Add(IIf(rdrLineas.Item("margen") = "True", "true", "false"))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Precio de IVA___Ganancia sin Descuento")), 0, rdrLineas.Item("Precio de IVA___Ganancia sin Descuento")))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Precio de Iva sin Ganancia sin Descuento")), 0, rdrLineas.Item("Precio de Iva sin Ganancia sin Descuento")))

                valores.Add(IIf(IsDBNull(rdrLineas.Item("Cant_Mayorista")), 0, rdrLineas.Item("Cant_Mayorista")))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Precio_Mayorista")), 0, rdrLineas.Item("Precio_Mayorista")))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Precio__IVA___Ganancia_Mayorista")), 0, rdrLineas.Item("Precio__IVA___Ganancia_Mayorista")))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Precio__IVA_Mayorista")), 0, rdrLineas.Item("Precio__IVA_Mayorista")))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("Descuento")), 0, rdrLineas.Item("Descuento")))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("MarcaRubro")), 0, rdrLineas.Item("MarcaRubro")))
                valores.Add(IIf(IsDBNull(rdrLineas.Item("IdListadosPlat")), 0, rdrLineas.Item("IdListadosPlat")))
                ' One "?" is written per collected value, so 40 values give "(?,?,…)" with 40
                ' marks, matching the 40 columns.
                q = q & " VALUES (" & String.Join(",", Enumerable.Repeat("?", valores.Count)) & ")"

                ' esboleta chooses only the first argument. The statement and values are the same
                ' for both branches.
                If esboleta Then
                    Insert_BD_Local("INSERT_BD_BOLETAS", q, "", True, "", valores.ToArray())
                Else
                    Insert_BD_Local("INSERT_BD", q, "", True, "", valores.ToArray())
                End If

            End While
            rdrLineas.Close()

            ' The header rows of the same sale are then copied the same way, from the matching
            ' _Comprobantes table.
            comprobanteBuscado = "tblClientes_Comprobantes"
            If esboleta Then
                comprobanteBuscado = "tblClientes_Comprobantes_boletas"
            End If
            Dim rdr As DataTableReader = dbAcc.ConsultaBD_DataTableReader("SELECT * FROM " & comprobanteBuscado & " WHERE Num_Ticket=" & numventa)
            Dim q2 As String
            While rdr.Read
                ' This list has 37 columns, and the 37 values below follow its order.
                q2 = "INSERT INTO " & comprobanteBuscado & "(Num_Ticket, Fecha_Venta, Estado, [Efectivo Recibio], Vuelto, [Efectivo entregado], Total, [Total Recibio], Fecha_Reserva, Fecha_Entrega, [Total c/ Descuento], Descuento, Modificado, Modificando, Descuento_Modificado, Total_Modificado, Num_Ticket_Antiguo, Fecha_Entrega_Nueva, numlineaCliente, REM, Codigo_BD, Cliente_Vendedor, [N° factura], CUIT, legajomostrador, legajodespachante, Totalpagosdieta, chkFiscal, CorreoElectronico, ContactoCorreoElectronico, CorreoElectronicoAviso, CAE, VencimientoCAE, TipoFactura, PuntoVenta,codigoseguridad,tokendnitucuit)"
                Dim valores2 As New List(Of Object) From {numventa}
                valores2.Add(rdr.Item("Fecha_Venta"))
                valores2.Add(rdr.Item("Estado"))
                valores2.Add(rdr.Item("Efectivo Recibio"))
                valores2.Add(rdr.Item("Vuelto"))
                valores2.Add(rdr.Item("Efectivo entregado"))
                valores2.Add(rdr.Item("Total"))
                valores2.Add(rdr.Item("Total Recibio"))
                valores2.Add(rdr.Item("Fecha_Reserva"))
                valores2.Add(rdr.Item("Fecha_Entrega"))
                valores2.Add(rdr.Item("Total c/ Descuento"))
                valores2.Add(rdr.Item("Descuento"))
                ' Flag columns are compared with the text "True" and sent as "true" or "false".
                valores2.Add(IIf(rdr.Item("Modificado") = "True", "true", "false"))
                valores2.Add(IIf(rdr.Item("Modificando") = "True", "true", "false"))
                valores2.Add(rdr.Item("Descuento_Modificado"))
                valores2.Add(rdr.Item("Total_Modificado"))
                valores2.Add(rdr.Item("Num_Ticket_Antiguo"))
                valores2.Add(rdr.Item("Fecha_Entrega_Nueva"))
                valores2.Add(rdr.Item("numlineaCliente"))
                valores2.Add(rdr.Item("REM"))
                valores2.Add(rdr.Item("Codigo_BD"))
                valores2.Add(rdr.Item("Cliente_Vendedor"))
                valores2.Add(rdr.Item("N° factura"))
                valores2.Add(rdr.Item("CUIT"))
                ' The mapping is inverted: "real" is sent as "false" and any other value as
                ' "true". So "real" gives "false" and "x" gives "true".
                valores2.Add(IIf(rdr.Item("legajomostrador") = "real", "false", "true"))
                valores2.Add(IIf(rdr.Item("legajodespachante") = "real", "false", "true"))
                valores2.Add(rdr.Item("Totalpagosdieta"))
                valores2.Add(IIf(rdr.Item("chkFiscal") = "True", "true", "false"))
                valores2.Add(rdr.Item("CorreoElectronico"))
                valores2.Add(rdr.Item("ContactoCorreoElectronico"))
                valores2.Add(IIf(rdr.Item("CorreoElectronicoAviso") = "True", "true", "false"))
                ' CAE and codigoseguridad become empty strings when DBNull. VencimientoCAE gets
                ' the literal date text shown, and TipoFactura and PuntoVenta get 0.
                valores2.Add(IIf(IsDBNull(rdr.Item("CAE")), "", rdr.Item("CAE")))
                valores2.Add(IIf(IsDBNull(rdr.Item("VencimientoCAE")), "1/1/2000", rdr.Item("VencimientoCAE")))
                valores2.Add(IIf(IsDBNull(rdr.Item("TipoFactura")), 0, rdr.Item("TipoFactura")))
                valores2.Add(IIf(IsDBNull(rdr.Item("PuntoVenta")), 0, rdr.Item("PuntoVenta")))
                valores2.Add(IIf(IsDBNull(rdr.Item("codigoseguridad")), "", rdr.Item("codigoseguridad")))
                valores2.Add(IIf(IsDBNull(rdr.Item("tokendnitucuit")), "", rdr.Item("tokendnitucuit")))
                ' valores2.Count is 37 here, so 37 "?" marks are written.
                q2 = q2 & " VALUES (" & String.Join(",", Enumerable.Repeat("?", valores2.Count)) & ")"
                If esboleta Then
                    Insert_BD_Local("INSERT_BD_BOLETAS", q2, "", True, "", valores2.ToArray())
                Else
                    Insert_BD_Local("INSERT_BD", q2, "", True, "", valores2.ToArray())
                End If
            End While
            rdr.Close()
            ' The Access connection is closed only after both tables have been copied.
            cnAcc.Close()
        End If
    End Sub

End Class
