<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_horarios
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lab_meses_h = New System.Windows.Forms.Label()
        Me.dv_horario = New System.Windows.Forms.DataGridView()
        Me.h_lunes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.h_martes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.h_miercoles = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.h_jueves = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.h_viernes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.h_sabado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cb_cicloescolarperiodo_h = New System.Windows.Forms.ComboBox()
        Me.CiclosescolaresBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Ciclos_escolares_DataSet = New Horario_Alumnos.ciclos_escolares_DataSet()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Ciclos_escolaresTableAdapter = New Horario_Alumnos.ciclos_escolares_DataSetTableAdapters.ciclos_escolaresTableAdapter()
        Me.b_cerrar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.dv_horario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CiclosescolaresBindingSource,System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ciclos_escolares_DataSet,System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout
        '
        'lab_meses_h
        '
        Me.lab_meses_h.BackColor = System.Drawing.Color.White
        Me.lab_meses_h.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_meses_h.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lab_meses_h.ForeColor = System.Drawing.Color.Blue
        Me.lab_meses_h.Location = New System.Drawing.Point(653, 9)
        Me.lab_meses_h.Name = "lab_meses_h"
        Me.lab_meses_h.Size = New System.Drawing.Size(354, 30)
        Me.lab_meses_h.TabIndex = 4
        Me.lab_meses_h.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dv_horario
        '
        Me.dv_horario.AllowUserToAddRows = false
        Me.dv_horario.AllowUserToDeleteRows = false
        Me.dv_horario.AllowUserToResizeColumns = false
        Me.dv_horario.AllowUserToResizeRows = false
        Me.dv_horario.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.dv_horario.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(215,Byte),Integer), CType(CType(219,Byte),Integer), CType(CType(233,Byte),Integer))
        Me.dv_horario.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239,Byte),Integer), CType(CType(243,Byte),Integer), CType(CType(243,Byte),Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dv_horario.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dv_horario.ColumnHeadersHeight = 50
        Me.dv_horario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dv_horario.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.h_lunes, Me.h_martes, Me.h_miercoles, Me.h_jueves, Me.h_viernes, Me.h_sabado})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dv_horario.DefaultCellStyle = DataGridViewCellStyle2
        Me.dv_horario.GridColor = System.Drawing.Color.DimGray
        Me.dv_horario.Location = New System.Drawing.Point(6, 34)
        Me.dv_horario.MultiSelect = false
        Me.dv_horario.Name = "dv_horario"
        Me.dv_horario.ReadOnly = true
        Me.dv_horario.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(239,Byte),Integer), CType(CType(243,Byte),Integer), CType(CType(243,Byte),Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Blue
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dv_horario.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dv_horario.RowHeadersWidth = 95
        Me.dv_horario.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        Me.dv_horario.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dv_horario.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dv_horario.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.dv_horario.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.dv_horario.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dv_horario.RowTemplate.Height = 50
        Me.dv_horario.RowTemplate.ReadOnly = true
        Me.dv_horario.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dv_horario.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dv_horario.ShowCellToolTips = false
        Me.dv_horario.ShowEditingIcon = false
        Me.dv_horario.ShowRowErrors = false
        Me.dv_horario.Size = New System.Drawing.Size(1201, 796)
        Me.dv_horario.TabIndex = 6
        Me.dv_horario.TabStop = false
        '
        'h_lunes
        '
        Me.h_lunes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        Me.h_lunes.DefaultCellStyle = DataGridViewCellStyle5
        Me.h_lunes.FillWeight = 150!
        Me.h_lunes.HeaderText = "LUNES"
        Me.h_lunes.MinimumWidth = 150
        Me.h_lunes.Name = "h_lunes"
        Me.h_lunes.ReadOnly = true
        Me.h_lunes.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.h_lunes.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'h_martes
        '
        Me.h_martes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        Me.h_martes.DefaultCellStyle = DataGridViewCellStyle6
        Me.h_martes.FillWeight = 150!
        Me.h_martes.HeaderText = "MARTES"
        Me.h_martes.MinimumWidth = 150
        Me.h_martes.Name = "h_martes"
        Me.h_martes.ReadOnly = true
        Me.h_martes.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.h_martes.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'h_miercoles
        '
        Me.h_miercoles.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        Me.h_miercoles.DefaultCellStyle = DataGridViewCellStyle7
        Me.h_miercoles.FillWeight = 150!
        Me.h_miercoles.HeaderText = "MIERCOLES"
        Me.h_miercoles.MinimumWidth = 150
        Me.h_miercoles.Name = "h_miercoles"
        Me.h_miercoles.ReadOnly = true
        Me.h_miercoles.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.h_miercoles.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'h_jueves
        '
        Me.h_jueves.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        Me.h_jueves.DefaultCellStyle = DataGridViewCellStyle8
        Me.h_jueves.FillWeight = 150!
        Me.h_jueves.HeaderText = "JUEVES"
        Me.h_jueves.MinimumWidth = 150
        Me.h_jueves.Name = "h_jueves"
        Me.h_jueves.ReadOnly = true
        Me.h_jueves.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.h_jueves.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'h_viernes
        '
        Me.h_viernes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        Me.h_viernes.DefaultCellStyle = DataGridViewCellStyle9
        Me.h_viernes.FillWeight = 150!
        Me.h_viernes.HeaderText = "VIERNES"
        Me.h_viernes.MinimumWidth = 150
        Me.h_viernes.Name = "h_viernes"
        Me.h_viernes.ReadOnly = true
        Me.h_viernes.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.h_viernes.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'h_sabado
        '
        Me.h_sabado.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        Me.h_sabado.DefaultCellStyle = DataGridViewCellStyle10
        Me.h_sabado.FillWeight = 150!
        Me.h_sabado.HeaderText = "SABADO"
        Me.h_sabado.MinimumWidth = 150
        Me.h_sabado.Name = "h_sabado"
        Me.h_sabado.ReadOnly = true
        Me.h_sabado.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.h_sabado.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'cb_cicloescolarperiodo_h
        '
        Me.cb_cicloescolarperiodo_h.BackColor = System.Drawing.Color.White
        Me.cb_cicloescolarperiodo_h.DataSource = Me.CiclosescolaresBindingSource
        Me.cb_cicloescolarperiodo_h.DisplayMember = "str_ciclo_periodo"
        Me.cb_cicloescolarperiodo_h.Font = New System.Drawing.Font("Microsoft Sans Serif", 17!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cb_cicloescolarperiodo_h.ForeColor = System.Drawing.Color.Black
        Me.cb_cicloescolarperiodo_h.FormattingEnabled = true
        Me.cb_cicloescolarperiodo_h.Location = New System.Drawing.Point(418, 6)
        Me.cb_cicloescolarperiodo_h.MaxDropDownItems = 6
        Me.cb_cicloescolarperiodo_h.Name = "cb_cicloescolarperiodo_h"
        Me.cb_cicloescolarperiodo_h.Size = New System.Drawing.Size(202, 37)
        Me.cb_cicloescolarperiodo_h.TabIndex = 5
        Me.cb_cicloescolarperiodo_h.TabStop = false
        Me.cb_cicloescolarperiodo_h.ValueMember = "str_ciclo_periodo"
        '
        'CiclosescolaresBindingSource
        '
        Me.CiclosescolaresBindingSource.DataMember = "ciclos_escolares"
        Me.CiclosescolaresBindingSource.DataSource = Me.Ciclos_escolares_DataSet
        '
        'Ciclos_escolares_DataSet
        '
        Me.Ciclos_escolares_DataSet.DataSetName = "ciclos_escolares_DataSet"
        Me.Ciclos_escolares_DataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Label31
        '
        Me.Label31.AutoSize = true
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Blue
        Me.Label31.Location = New System.Drawing.Point(172, 19)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(240, 16)
        Me.Label31.TabIndex = 3
        Me.Label31.Text = "Seleccionar un Ciclo Escolar y Periodo"
        '
        'Ciclos_escolaresTableAdapter
        '
        Me.Ciclos_escolaresTableAdapter.ClearBeforeFill = true
        '
        'b_cerrar
        '
        Me.b_cerrar.BackColor = System.Drawing.Color.Transparent
        Me.b_cerrar.BackgroundImage = Global.Horario_Alumnos.My.Resources.Resources.salir_n
        Me.b_cerrar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.b_cerrar.FlatAppearance.BorderSize = 0
        Me.b_cerrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.b_cerrar.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.b_cerrar.Location = New System.Drawing.Point(1142, 836)
        Me.b_cerrar.Name = "b_cerrar"
        Me.b_cerrar.Size = New System.Drawing.Size(58, 51)
        Me.b_cerrar.TabIndex = 0
        Me.b_cerrar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.b_cerrar.UseVisualStyleBackColor = false
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(1068, 852)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 19)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "cerrar"
        '
        'Form_horarios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(215,Byte),Integer), CType(CType(219,Byte),Integer), CType(CType(233,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(1212, 891)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dv_horario)
        Me.Controls.Add(Me.b_cerrar)
        Me.Controls.Add(Me.lab_meses_h)
        Me.Controls.Add(Me.cb_cicloescolarperiodo_h)
        Me.Controls.Add(Me.Label31)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "Form_horarios"
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.dv_horario,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.CiclosescolaresBindingSource,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Ciclos_escolares_DataSet,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents lab_meses_h As System.Windows.Forms.Label
    Friend WithEvents dv_horario As System.Windows.Forms.DataGridView
    Friend WithEvents h_lunes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents h_martes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents h_miercoles As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents h_jueves As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents h_viernes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents h_sabado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cb_cicloescolarperiodo_h As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents CiclosescolaresBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Ciclos_escolares_DataSet As Horario_Alumnos.ciclos_escolares_DataSet
    Friend WithEvents Ciclos_escolaresTableAdapter As Horario_Alumnos.ciclos_escolares_DataSetTableAdapters.ciclos_escolaresTableAdapter
    Friend WithEvents b_cerrar As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
