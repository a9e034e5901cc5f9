Imports System.IO
Imports modFunciones
Imports modPermisos

''' <summary>The shared helpers every screen calls: padding, number checks, Excel, permissions, parametros.</summary>
Public Class ComunesTests

    <Fact>
    Public Sub CerosAIzqRellenaAlAnchoDelCampoYCortaLoQueSobra()
        Assert.Equal("00000123", FuncUtiles.CerosAIzq("123", 8))
        ' A point-of-sale number given as a number, as the invoice numbering passes it.
        Assert.Equal("0001", FuncUtiles.CerosAIzq(1, 4))
        Assert.Equal("CUOTA     ", FuncUtiles.CerosAIzq("CUOTA", 10, " ", False))
        Assert.Equal("12345", FuncUtiles.CerosAIzq("12345", 5))
        Assert.Equal("2045678901", FuncUtiles.CerosAIzq("20456789012", 10))
        Assert.Equal("0000", FuncUtiles.CerosAIzq(Nothing, 4))
    End Sub

    <Fact>
    Public Sub CuitValidoYEsCCValidoAceptanLosNumerosBuenosYRechazanLosMalos()
        Assert.True(FuncUtiles.CuitValido("20-25111222-4"))
        Assert.True(FuncUtiles.CuitValido("27284567892"))
        Assert.True(FuncUtiles.CuitValido("30-70999888-5"))
        Assert.False(FuncUtiles.CuitValido("20-25111222-5"))
        Assert.False(FuncUtiles.CuitValido("20-2511122-4"))
        Assert.False(FuncUtiles.CuitValido("2A-25111222-4"))
        Assert.False(FuncUtiles.CuitValido(""))

        Assert.True(FuncUtiles.EsCCValido("4111 1111 1111 1111"))
        Assert.True(FuncUtiles.EsCCValido("5500-0000-0000-0004"))
        Assert.True(FuncUtiles.EsCCValido("378282246310005"))
        Assert.False(FuncUtiles.EsCCValido("4111111111111112"))
        Assert.False(FuncUtiles.EsCCValido("411111111111"))
        Assert.False(FuncUtiles.EsCCValido("4111x11111111111"))
    End Sub

    ''' <summary>
    ''' The price-import screen exports its template with DataGridView2Excel and reads the filled-in
    ''' file back with Imports4Excel: the columns come back by name, codes as text (leading zeros
    ''' kept) and prices as numbers.
    ''' </summary>
    <Fact>
    Public Sub LaGrillaQueExportaDataGridView2ExcelSeLeeIgualConImports4Excel()
        Dim s = Sesion.Abrir()
        Dim archivo = Path.Combine(Path.GetTempPath, "comunes_" & Guid.NewGuid.ToString("N") & ".xlsx")
        Using frm As New base.FrmImportarPreciosExcel(s)
            Dim dgv = frm.ArmarGrillaFormatos
            dgv.Rows.Add("07790001000011", "FT-300", 900000.5D, 820000D)
            dgv.Rows.Add("7790009999999", "", 100D, Nothing)
            Try
                FuncUtiles.GuardarGrillaExcel(dgv, archivo, "", "", "")
                Dim t = FuncUtiles.LeerExcel(archivo).Tables(0)
                Assert.Equal({"Codigo_Barra", "Codigo_Proveedor", "Precio_Venta", "Mayorista"}, t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray)
                Assert.Equal(2, t.Rows.Count)
                Assert.Equal("07790001000011", t.Rows(0)("Codigo_Barra"))
                Assert.Equal("FT-300", t.Rows(0)("Codigo_Proveedor"))
                Assert.Equal(900000.5D, CDec(t.Rows(0)("Precio_Venta")))
                Assert.Equal(820000D, CDec(t.Rows(0)("Mayorista")))
                Assert.True(IsDBNull(t.Rows(1)("Codigo_Proveedor")))
                Assert.True(IsDBNull(t.Rows(1)("Mayorista")))
            Finally
                File.Delete(archivo)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A permission is held through a role: a code met for the first time is written (so it can
    ''' be granted) and refused to everyone; once a role has it, its users are allowed and the
    ''' others still refused; another user who holds it may authorise it, which is recorded.
    ''' </summary>
    <Fact>
    Public Sub EstaAutorizadoParaRechazaSinElPermisoYLoConcedeConEl()
        Dim s = Sesion.Abrir()
        Dim admin As New usuario, vendedor As New usuario
        admin.FillBy(1)
        vendedor.FillBy(1101)
        Dim codigo = "PRUEBA COMUNES " & Guid.NewGuid.ToString("N").Substring(0, 8)

        Assert.False(ClsPermisos.EstaAutorizadoPara(admin, codigo, False, "", "Permiso de prueba"))
        Dim p = permiso.Obtener(codigo)
        Assert.True(p.id > 0)
        Assert.Equal("Permiso de prueba", p.descripcion)

        ' Granted to ADMINISTRADOR, a role the salesperson lacks.
        EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO rol_permiso (rol_id, permiso_id) VALUES (1, @p0)", p.id)
        Assert.True(ClsPermisos.EstaAutorizadoPara(admin, codigo, False))
        Assert.False(ClsPermisos.EstaAutorizadoPara(vendedor, codigo, False))

        Using frm As New FrmAutorizar(s, codigo, "autorizado en la prueba")
            frm.Show()
            frm.txtUsuario.Text = "admin"
            frm.txtClave.Text = "admin"
            frm.btnAceptar.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Dim ua = DirectCast(frm.Tag, usuario_autorizado)
            Dim fila = EntidadBase.LeerSQL(Nothing, "SELECT usuario_id, autorizado_id, permiso_id, observacion FROM usuario_autorizado WHERE id=@p0", ua.id).Single
            Assert.Equal(1, CInt(fila("autorizado_id")))
            Assert.Equal(p.id, CInt(fila("permiso_id")))
            Assert.Equal("autorizado en la prueba", fila("observacion"))
        End Using
    End Sub

    ''' <summary>
    ''' GetValor returns the stored value; a missing one comes back as the default and is written,
    ''' so that later calls (with any default) read it; a branch's own row wins over the general one.
    ''' </summary>
    <Fact>
    Public Sub GetValorDevuelveElValorGuardadoOElDefectoQueGuarda()
        Sesion.Abrir()
        Dim nombre = "PRUEBA COMUNES " & Guid.NewGuid.ToString("N").Substring(0, 8)
        Assert.Equal("15", parametro.GetValor(nombre, "15", "Un parametro de prueba"))
        Dim filas = EntidadBase.LeerSQL(Nothing, "SELECT valor, sucursal_id, descripcion FROM parametro WHERE nombre=@p0", nombre)
        Assert.Single(filas)
        Assert.Equal("15", filas(0)("valor"))
        Assert.Equal(0, CInt(filas(0)("sucursal_id")))
        Assert.Equal("15", parametro.GetValor(nombre, "30", "", 0, ClsEnumerados.Acceso.Administrador))

        EntidadBase.EjecutarSQL(Nothing, Nothing, "UPDATE parametro SET valor='20' WHERE nombre=@p0", nombre)
        Assert.Equal("20", parametro.GetValor(nombre, "99"))
        EntidadBase.EjecutarSQL(Nothing, Nothing, "INSERT INTO parametro (nombre, valor, descripcion, sucursal_id, acceso, categoria) VALUES (@p0, '7', '', 1, 0, '')", nombre)
        Assert.Equal("7", parametro.GetValor(nombre, "99", "", 1))
        Assert.Equal("20", parametro.GetValor(nombre, "99", "", 2))
        Assert.Equal(2, CInt(EntidadBase.EscalarSQL(Nothing, Nothing, "SELECT COUNT(*) FROM parametro WHERE nombre=@p0", nombre)))
    End Sub
End Class
