Namespace Global.modReportes
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class FrmReportes
        Inherits System.Windows.Forms.Form

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
            Me.spcIzq = New System.Windows.Forms.SplitContainer()
            Me.btnAceptar = New System.Windows.Forms.Button()
            Me.ReportViewer1 = New Telerik.ReportViewer.WinForms.ReportViewer()
            CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SplitContainer1.Panel1.SuspendLayout()
            Me.SplitContainer1.Panel2.SuspendLayout()
            Me.SplitContainer1.SuspendLayout()
            CType(Me.spcIzq, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.spcIzq.Panel2.SuspendLayout()
            Me.spcIzq.SuspendLayout()
            Me.SuspendLayout()
            '
            'SplitContainer1
            '
            Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
            Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
            Me.SplitContainer1.Name = "SplitContainer1"
            '
            'SplitContainer1.Panel1
            '
            Me.SplitContainer1.Panel1.Controls.Add(Me.spcIzq)
            '
            'SplitContainer1.Panel2
            '
            Me.SplitContainer1.Panel2.Controls.Add(Me.ReportViewer1)
            Me.SplitContainer1.Size = New System.Drawing.Size(784, 562)
            Me.SplitContainer1.SplitterDistance = 240
            Me.SplitContainer1.TabIndex = 0
            '
            'spcIzq
            '
            Me.spcIzq.Dock = System.Windows.Forms.DockStyle.Fill
            Me.spcIzq.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
            Me.spcIzq.IsSplitterFixed = True
            Me.spcIzq.Location = New System.Drawing.Point(0, 0)
            Me.spcIzq.Name = "spcIzq"
            Me.spcIzq.Orientation = System.Windows.Forms.Orientation.Horizontal
            '
            'spcIzq.Panel1
            '
            Me.spcIzq.Panel1.AutoScroll = True
            '
            'spcIzq.Panel2
            '
            Me.spcIzq.Panel2.Controls.Add(Me.btnAceptar)
            Me.spcIzq.Size = New System.Drawing.Size(240, 562)
            Me.spcIzq.SplitterDistance = 512
            Me.spcIzq.TabIndex = 0
            '
            'btnAceptar
            '
            Me.btnAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnAceptar.Location = New System.Drawing.Point(148, 8)
            Me.btnAceptar.Name = "btnAceptar"
            Me.btnAceptar.Size = New System.Drawing.Size(80, 28)
            Me.btnAceptar.TabIndex = 100
            Me.btnAceptar.Text = "Aceptar"
            Me.btnAceptar.UseVisualStyleBackColor = True
            '
            'ReportViewer1
            '
            Me.ReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.ReportViewer1.Location = New System.Drawing.Point(0, 0)
            Me.ReportViewer1.Name = "ReportViewer1"
            Me.ReportViewer1.Size = New System.Drawing.Size(540, 562)
            Me.ReportViewer1.TabIndex = 0
            '
            'FrmReportes
            '
            Me.AcceptButton = Me.btnAceptar
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(784, 562)
            Me.Controls.Add(Me.SplitContainer1)
            Me.Name = "FrmReportes"
            Me.Text = "Reportes"
            Me.SplitContainer1.Panel1.ResumeLayout(False)
            Me.SplitContainer1.Panel2.ResumeLayout(False)
            CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.SplitContainer1.ResumeLayout(False)
            Me.spcIzq.Panel2.ResumeLayout(False)
            CType(Me.spcIzq, System.ComponentModel.ISupportInitialize).EndInit()
            Me.spcIzq.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

        Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
        Friend WithEvents spcIzq As System.Windows.Forms.SplitContainer
        Friend WithEvents btnAceptar As System.Windows.Forms.Button
        Friend WithEvents ReportViewer1 As Telerik.ReportViewer.WinForms.ReportViewer
    End Class
End Namespace
