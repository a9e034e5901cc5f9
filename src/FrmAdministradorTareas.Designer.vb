<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class FrmAdministradorTareas
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAdministradorTareas))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblCantTareas = New System.Windows.Forms.Label()
        Me.lblVencidas = New System.Windows.Forms.Label()
        Me.dgvTareas = New System.Windows.Forms.DataGridView()
        Me.cmsTareas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnGestionCliente = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtBuscar = New System.Windows.Forms.TextBox()
        Me.lklIniciada = New System.Windows.Forms.LinkLabel()
        Me.lklProcesando = New System.Windows.Forms.LinkLabel()
        Me.lklFinalizada = New System.Windows.Forms.LinkLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbxSucursales = New System.Windows.Forms.ComboBox()
        Me.lklConflicto = New System.Windows.Forms.LinkLabel()
        Me.gbxfin = New System.Windows.Forms.GroupBox()
        Me.dtpHasta = New System.Windows.Forms.DateTimePicker()
        Me.dtpdesde = New System.Windows.Forms.DateTimePicker()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.colSucursal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFechaHoea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fechaCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fechaFinCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.descripcionCom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.telefonoCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRegistro = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colModificaciones = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvTareas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsTareas.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gbxfin.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblCantTareas)
        Me.GroupBox1.Controls.Add(Me.lblVencidas)
        Me.GroupBox1.Controls.Add(Me.dgvTareas)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 92)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(740, 436)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tareas"
        '
        'lblCantTareas
        '
        Me.lblCantTareas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCantTareas.AutoEllipsis = True
        Me.lblCantTareas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCantTareas.Location = New System.Drawing.Point(595, 415)
        Me.lblCantTareas.Name = "lblCantTareas"
        Me.lblCantTareas.Size = New System.Drawing.Size(142, 15)
        Me.lblCantTareas.TabIndex = 1
        Me.lblCantTareas.Text = "# 0"
        Me.lblCantTareas.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVencidas
        '
        Me.lblVencidas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVencidas.BackColor = System.Drawing.Color.DarkRed
        Me.lblVencidas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVencidas.ForeColor = System.Drawing.Color.White
        Me.lblVencidas.Location = New System.Drawing.Point(3, 412)
        Me.lblVencidas.Name = "lblVencidas"
        Me.lblVencidas.Size = New System.Drawing.Size(62, 21)
        Me.lblVencidas.TabIndex = 1
        Me.lblVencidas.Text = "Vencidas"
        Me.lblVencidas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvTareas
        '
        Me.dgvTareas.AllowUserToAddRows = False
        Me.dgvTareas.AllowUserToDeleteRows = False
        Me.dgvTareas.AllowUserToResizeRows = False
        Me.dgvTareas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvTareas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvTareas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvTareas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSucursal, Me.colFechaHoea, Me.fechaCol, Me.fechaFinCol, Me.descripcionCom, Me.telefonoCol, Me.colRegistro, Me.colModificaciones})
        Me.dgvTareas.ContextMenuStrip = Me.cmsTareas
        Me.dgvTareas.Location = New System.Drawing.Point(3, 22)
        Me.dgvTareas.MultiSelect = False
        Me.dgvTareas.Name = "dgvTareas"
        Me.dgvTareas.ReadOnly = True
        Me.dgvTareas.RowHeadersVisible = False
        Me.dgvTareas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTareas.Size = New System.Drawing.Size(734, 387)
        Me.dgvTareas.TabIndex = 0
        '
        'cmsTareas
        '
        Me.cmsTareas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnGestionCliente})
        Me.cmsTareas.Name = "cmsTareas"
        Me.cmsTareas.Size = New System.Drawing.Size(155, 26)
        '
        'btnGestionCliente
        '
        Me.btnGestionCliente.Name = "btnGestionCliente"
        Me.btnGestionCliente.Size = New System.Drawing.Size(154, 22)
        Me.btnGestionCliente.Text = "Gestión Cliente"
        '
        'txtBuscar
        '
        Me.txtBuscar.Location = New System.Drawing.Point(214, 57)
        Me.txtBuscar.Name = "txtBuscar"
        Me.txtBuscar.Size = New System.Drawing.Size(279, 20)
        Me.txtBuscar.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.txtBuscar, "Busca por descripción, teléfono, y datos de registro y modificación" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'lklIniciada
        '
        Me.lklIniciada.AutoSize = True
        Me.lklIniciada.BackColor = System.Drawing.Color.Transparent
        Me.lklIniciada.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklIniciada.ForeColor = System.Drawing.Color.Black
        Me.lklIniciada.LinkColor = System.Drawing.Color.Black
        Me.lklIniciada.Location = New System.Drawing.Point(9, 17)
        Me.lklIniciada.Name = "lklIniciada"
        Me.lklIniciada.Size = New System.Drawing.Size(64, 15)
        Me.lklIniciada.TabIndex = 7
        Me.lklIniciada.TabStop = True
        Me.lklIniciada.Text = "INICIADA"
        '
        'lklProcesando
        '
        Me.lklProcesando.AutoSize = True
        Me.lklProcesando.BackColor = System.Drawing.Color.Transparent
        Me.lklProcesando.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklProcesando.ForeColor = System.Drawing.Color.Black
        Me.lklProcesando.LinkColor = System.Drawing.Color.Black
        Me.lklProcesando.Location = New System.Drawing.Point(83, 17)
        Me.lklProcesando.Name = "lklProcesando"
        Me.lklProcesando.Size = New System.Drawing.Size(101, 15)
        Me.lklProcesando.TabIndex = 8
        Me.lklProcesando.TabStop = True
        Me.lklProcesando.Text = "PROCESANDO"
        '
        'lklFinalizada
        '
        Me.lklFinalizada.AutoSize = True
        Me.lklFinalizada.BackColor = System.Drawing.Color.Transparent
        Me.lklFinalizada.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklFinalizada.ForeColor = System.Drawing.Color.Black
        Me.lklFinalizada.LinkColor = System.Drawing.Color.Black
        Me.lklFinalizada.Location = New System.Drawing.Point(287, 17)
        Me.lklFinalizada.Name = "lklFinalizada"
        Me.lklFinalizada.Size = New System.Drawing.Size(83, 15)
        Me.lklFinalizada.TabIndex = 9
        Me.lklFinalizada.TabStop = True
        Me.lklFinalizada.Text = "FINALIZADA"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtBuscar)
        Me.GroupBox2.Controls.Add(Me.cbxSucursales)
        Me.GroupBox2.Controls.Add(Me.lklConflicto)
        Me.GroupBox2.Controls.Add(Me.gbxfin)
        Me.GroupBox2.Controls.Add(Me.lklFinalizada)
        Me.GroupBox2.Controls.Add(Me.lklIniciada)
        Me.GroupBox2.Controls.Add(Me.lklProcesando)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(740, 86)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(211, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Buscar:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Sucursales:"
        '
        'cbxSucursales
        '
        Me.cbxSucursales.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxSucursales.FormattingEnabled = True
        Me.cbxSucursales.Items.AddRange(New Object() {"TODAS"})
        Me.cbxSucursales.Location = New System.Drawing.Point(12, 56)
        Me.cbxSucursales.Name = "cbxSucursales"
        Me.cbxSucursales.Size = New System.Drawing.Size(196, 25)
        Me.cbxSucursales.TabIndex = 12
        '
        'lklConflicto
        '
        Me.lklConflicto.AutoSize = True
        Me.lklConflicto.BackColor = System.Drawing.Color.Transparent
        Me.lklConflicto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lklConflicto.ForeColor = System.Drawing.Color.Black
        Me.lklConflicto.LinkColor = System.Drawing.Color.Black
        Me.lklConflicto.Location = New System.Drawing.Point(194, 17)
        Me.lklConflicto.Name = "lklConflicto"
        Me.lklConflicto.Size = New System.Drawing.Size(83, 15)
        Me.lklConflicto.TabIndex = 11
        Me.lklConflicto.TabStop = True
        Me.lklConflicto.Text = "CONFLICTO"
        '
        'gbxfin
        '
        Me.gbxfin.Controls.Add(Me.dtpHasta)
        Me.gbxfin.Controls.Add(Me.dtpdesde)
        Me.gbxfin.Controls.Add(Me.btnBuscar)
        Me.gbxfin.Controls.Add(Me.Label3)
        Me.gbxfin.Controls.Add(Me.Label1)
        Me.gbxfin.Location = New System.Drawing.Point(499, 11)
        Me.gbxfin.Name = "gbxfin"
        Me.gbxfin.Size = New System.Drawing.Size(235, 71)
        Me.gbxfin.TabIndex = 10
        Me.gbxfin.TabStop = False
        Me.gbxfin.Text = "Filtro Finalizadas - Vencimiento"
        '
        'dtpHasta
        '
        Me.dtpHasta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpHasta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpHasta.Location = New System.Drawing.Point(52, 43)
        Me.dtpHasta.Name = "dtpHasta"
        Me.dtpHasta.Size = New System.Drawing.Size(120, 20)
        Me.dtpHasta.TabIndex = 16
        '
        'dtpdesde
        '
        Me.dtpdesde.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpdesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpdesde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpdesde.Location = New System.Drawing.Point(52, 18)
        Me.dtpdesde.Name = "dtpdesde"
        Me.dtpdesde.Size = New System.Drawing.Size(120, 20)
        Me.dtpdesde.TabIndex = 15
        '
        'btnBuscar
        '
        Me.btnBuscar.Image = CType(resources.GetObject("btnBuscar.Image"), System.Drawing.Image)
        Me.btnBuscar.Location = New System.Drawing.Point(182, 22)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(41, 39)
        Me.btnBuscar.TabIndex = 19
        Me.btnBuscar.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Hasta:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Desde:"
        '
        'colSucursal
        '
        Me.colSucursal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colSucursal.DataPropertyName = "SucursalNombre"
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colSucursal.DefaultCellStyle = DataGridViewCellStyle1
        Me.colSucursal.HeaderText = "Sucursal"
        Me.colSucursal.Name = "colSucursal"
        Me.colSucursal.ReadOnly = True
        Me.colSucursal.Width = 96
        '
        'colFechaHoea
        '
        Me.colFechaHoea.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colFechaHoea.DataPropertyName = "fecha_hora"
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.Format = "G"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.colFechaHoea.DefaultCellStyle = DataGridViewCellStyle2
        Me.colFechaHoea.HeaderText = "Fecha"
        Me.colFechaHoea.Name = "colFechaHoea"
        Me.colFechaHoea.ReadOnly = True
        Me.colFechaHoea.Width = 77
        '
        'fechaCol
        '
        Me.fechaCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.fechaCol.DataPropertyName = "Estado"
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fechaCol.DefaultCellStyle = DataGridViewCellStyle3
        Me.fechaCol.HeaderText = "Estado"
        Me.fechaCol.Name = "fechaCol"
        Me.fechaCol.ReadOnly = True
        Me.fechaCol.Width = 83
        '
        'fechaFinCol
        '
        Me.fechaFinCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.fechaFinCol.DataPropertyName = "fecha_hora_fin"
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.Format = "d"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.fechaFinCol.DefaultCellStyle = DataGridViewCellStyle4
        Me.fechaFinCol.HeaderText = "Vencimiento"
        Me.fechaFinCol.Name = "fechaFinCol"
        Me.fechaFinCol.ReadOnly = True
        Me.fechaFinCol.Width = 121
        '
        'descripcionCom
        '
        Me.descripcionCom.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.descripcionCom.DataPropertyName = "descripcion"
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.descripcionCom.DefaultCellStyle = DataGridViewCellStyle5
        Me.descripcionCom.HeaderText = "Descripción"
        Me.descripcionCom.Name = "descripcionCom"
        Me.descripcionCom.ReadOnly = True
        Me.descripcionCom.Width = 118
        '
        'telefonoCol
        '
        Me.telefonoCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.telefonoCol.DataPropertyName = "telefono_contacto"
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.telefonoCol.DefaultCellStyle = DataGridViewCellStyle6
        Me.telefonoCol.HeaderText = "Teléfono"
        Me.telefonoCol.Name = "telefonoCol"
        Me.telefonoCol.ReadOnly = True
        Me.telefonoCol.Width = 97
        '
        'colRegistro
        '
        Me.colRegistro.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colRegistro.DataPropertyName = "vUsuarioFechaRegistra"
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colRegistro.DefaultCellStyle = DataGridViewCellStyle7
        Me.colRegistro.HeaderText = "Registró"
        Me.colRegistro.Name = "colRegistro"
        Me.colRegistro.ReadOnly = True
        Me.colRegistro.Width = 130
        '
        'colModificaciones
        '
        Me.colModificaciones.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colModificaciones.DataPropertyName = "vModificacionesUsuarioFecha"
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colModificaciones.DefaultCellStyle = DataGridViewCellStyle8
        Me.colModificaciones.HeaderText = "Modificaciones Preventa"
        Me.colModificaciones.Name = "colModificaciones"
        Me.colModificaciones.ReadOnly = True
        Me.colModificaciones.Width = 210
        '
        'FrmAdministradorTareas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(764, 531)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "FrmAdministradorTareas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Administrador de Tareas"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvTareas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsTareas.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.gbxfin.ResumeLayout(False)
        Me.gbxfin.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents dgvTareas As Windows.Forms.DataGridView
    Friend WithEvents lklIniciada As Windows.Forms.LinkLabel
    Friend WithEvents lklProcesando As Windows.Forms.LinkLabel
    Friend WithEvents lklFinalizada As Windows.Forms.LinkLabel
    Friend WithEvents GroupBox2 As Windows.Forms.GroupBox
    Friend WithEvents gbxfin As Windows.Forms.GroupBox
    Friend WithEvents btnBuscar As Windows.Forms.Button
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents dtpHasta As Windows.Forms.DateTimePicker
    Friend WithEvents dtpdesde As Windows.Forms.DateTimePicker
    Friend WithEvents txtBuscar As Windows.Forms.TextBox
    Friend WithEvents cmsTareas As Windows.Forms.ContextMenuStrip
    Friend WithEvents btnGestionCliente As Windows.Forms.ToolStripMenuItem
    Friend WithEvents lklConflicto As Windows.Forms.LinkLabel
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents cbxSucursales As Windows.Forms.ComboBox
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents ToolTip1 As Windows.Forms.ToolTip
    Friend WithEvents lblCantTareas As Windows.Forms.Label
    Friend WithEvents lblVencidas As Windows.Forms.Label
    Friend WithEvents colSucursal As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFechaHoea As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fechaCol As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fechaFinCol As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents descripcionCom As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents telefonoCol As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRegistro As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colModificaciones As Windows.Forms.DataGridViewTextBoxColumn
End Class
