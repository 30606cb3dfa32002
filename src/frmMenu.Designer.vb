<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu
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
        Me.btnpru = New System.Windows.Forms.Button()
        Me.txtmen = New System.Windows.Forms.TextBox()
        Me.btndesc = New System.Windows.Forms.Button()
        Me.pnlsol = New System.Windows.Forms.Panel()
        Me.cboag3 = New System.Windows.Forms.ComboBox()
        Me.cboag2 = New System.Windows.Forms.ComboBox()
        Me.cboag1 = New System.Windows.Forms.ComboBox()
        Me.pnlnac = New System.Windows.Forms.Panel()
        Me.cboev3 = New System.Windows.Forms.ComboBox()
        Me.cboev2 = New System.Windows.Forms.ComboBox()
        Me.cboev1 = New System.Windows.Forms.ComboBox()
        Me.dtpag = New System.Windows.Forms.DateTimePicker()
        Me.dtpev = New System.Windows.Forms.DateTimePicker()
        Me.lblde = New System.Windows.Forms.Label()
        Me.lblha = New System.Windows.Forms.Label()
        Me.txtsol = New System.Windows.Forms.TextBox()
        Me.lbler = New System.Windows.Forms.Label()
        Me.btngn = New System.Windows.Forms.Button()
        Me.pbarv = New System.Windows.Forms.ProgressBar()
        Me.btnexc = New System.Windows.Forms.Button()
        Me.btncarpz = New System.Windows.Forms.Button()
        Me.pnlsol.SuspendLayout()
        Me.pnlnac.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnpru
        '
        Me.btnpru.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnpru.Location = New System.Drawing.Point(772, 221)
        Me.btnpru.Name = "btnpru"
        Me.btnpru.Size = New System.Drawing.Size(131, 46)
        Me.btnpru.TabIndex = 0
        Me.btnpru.Text = "Abre Excel"
        Me.btnpru.UseVisualStyleBackColor = True
        '
        'txtmen
        '
        Me.txtmen.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmen.Location = New System.Drawing.Point(35, 221)
        Me.txtmen.Multiline = True
        Me.txtmen.Name = "txtmen"
        Me.txtmen.Size = New System.Drawing.Size(704, 181)
        Me.txtmen.TabIndex = 1
        '
        'btndesc
        '
        Me.btndesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btndesc.Location = New System.Drawing.Point(608, 37)
        Me.btndesc.Name = "btndesc"
        Me.btndesc.Size = New System.Drawing.Size(131, 46)
        Me.btndesc.TabIndex = 2
        Me.btndesc.Text = "Descarga Paquetes"
        Me.btndesc.UseVisualStyleBackColor = True
        '
        'pnlsol
        '
        Me.pnlsol.Controls.Add(Me.cboag3)
        Me.pnlsol.Controls.Add(Me.cboag2)
        Me.pnlsol.Controls.Add(Me.cboag1)
        Me.pnlsol.Location = New System.Drawing.Point(372, 77)
        Me.pnlsol.Name = "pnlsol"
        Me.pnlsol.Size = New System.Drawing.Size(191, 45)
        Me.pnlsol.TabIndex = 189
        '
        'cboag3
        '
        Me.cboag3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboag3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboag3.FormattingEnabled = True
        Me.cboag3.Location = New System.Drawing.Point(13, 9)
        Me.cboag3.Name = "cboag3"
        Me.cboag3.Size = New System.Drawing.Size(53, 26)
        Me.cboag3.TabIndex = 119
        '
        'cboag2
        '
        Me.cboag2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboag2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboag2.FormattingEnabled = True
        Me.cboag2.Location = New System.Drawing.Point(72, 9)
        Me.cboag2.Name = "cboag2"
        Me.cboag2.Size = New System.Drawing.Size(53, 26)
        Me.cboag2.TabIndex = 121
        '
        'cboag1
        '
        Me.cboag1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboag1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboag1.FormattingEnabled = True
        Me.cboag1.Location = New System.Drawing.Point(131, 9)
        Me.cboag1.Name = "cboag1"
        Me.cboag1.Size = New System.Drawing.Size(53, 26)
        Me.cboag1.TabIndex = 122
        '
        'pnlnac
        '
        Me.pnlnac.Controls.Add(Me.cboev3)
        Me.pnlnac.Controls.Add(Me.cboev2)
        Me.pnlnac.Controls.Add(Me.cboev1)
        Me.pnlnac.Location = New System.Drawing.Point(372, 26)
        Me.pnlnac.Name = "pnlnac"
        Me.pnlnac.Size = New System.Drawing.Size(191, 45)
        Me.pnlnac.TabIndex = 188
        '
        'cboev3
        '
        Me.cboev3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboev3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboev3.FormattingEnabled = True
        Me.cboev3.Location = New System.Drawing.Point(13, 9)
        Me.cboev3.Name = "cboev3"
        Me.cboev3.Size = New System.Drawing.Size(53, 26)
        Me.cboev3.TabIndex = 119
        '
        'cboev2
        '
        Me.cboev2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboev2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboev2.FormattingEnabled = True
        Me.cboev2.Location = New System.Drawing.Point(72, 9)
        Me.cboev2.Name = "cboev2"
        Me.cboev2.Size = New System.Drawing.Size(53, 26)
        Me.cboev2.TabIndex = 121
        '
        'cboev1
        '
        Me.cboev1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboev1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboev1.FormattingEnabled = True
        Me.cboev1.Location = New System.Drawing.Point(131, 9)
        Me.cboev1.Name = "cboev1"
        Me.cboev1.Size = New System.Drawing.Size(53, 26)
        Me.cboev1.TabIndex = 122
        '
        'dtpag
        '
        Me.dtpag.CustomFormat = ""
        Me.dtpag.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpag.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpag.Location = New System.Drawing.Point(162, 88)
        Me.dtpag.Name = "dtpag"
        Me.dtpag.Size = New System.Drawing.Size(204, 26)
        Me.dtpag.TabIndex = 186
        '
        'dtpev
        '
        Me.dtpev.CustomFormat = ""
        Me.dtpev.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpev.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpev.Location = New System.Drawing.Point(162, 37)
        Me.dtpev.Name = "dtpev"
        Me.dtpev.Size = New System.Drawing.Size(204, 26)
        Me.dtpev.TabIndex = 185
        '
        'lblde
        '
        Me.lblde.AutoSize = True
        Me.lblde.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblde.Location = New System.Drawing.Point(60, 94)
        Me.lblde.Name = "lblde"
        Me.lblde.Size = New System.Drawing.Size(84, 18)
        Me.lblde.TabIndex = 184
        Me.lblde.Text = "Fecha Final"
        Me.lblde.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblha
        '
        Me.lblha.AutoSize = True
        Me.lblha.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblha.Location = New System.Drawing.Point(55, 38)
        Me.lblha.Name = "lblha"
        Me.lblha.Size = New System.Drawing.Size(89, 18)
        Me.lblha.TabIndex = 183
        Me.lblha.Text = "Fecha Inicial"
        Me.lblha.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsol
        '
        Me.txtsol.BackColor = System.Drawing.Color.White
        Me.txtsol.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsol.Location = New System.Drawing.Point(162, 171)
        Me.txtsol.Name = "txtsol"
        Me.txtsol.Size = New System.Drawing.Size(401, 24)
        Me.txtsol.TabIndex = 190
        '
        'lbler
        '
        Me.lbler.AutoSize = True
        Me.lbler.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbler.Location = New System.Drawing.Point(60, 174)
        Me.lbler.Name = "lbler"
        Me.lbler.Size = New System.Drawing.Size(82, 18)
        Me.lbler.TabIndex = 191
        Me.lbler.Text = "Id de la Solicitud"
        Me.lbler.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btngn
        '
        Me.btngn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btngn.Location = New System.Drawing.Point(608, 94)
        Me.btngn.Name = "btngn"
        Me.btngn.Size = New System.Drawing.Size(131, 46)
        Me.btngn.TabIndex = 192
        Me.btngn.Text = "Genera Solicitud"
        Me.btngn.UseVisualStyleBackColor = True
        '
        'pbarv
        '
        Me.pbarv.Location = New System.Drawing.Point(293, 408)
        Me.pbarv.Name = "pbarv"
        Me.pbarv.Size = New System.Drawing.Size(242, 23)
        Me.pbarv.TabIndex = 193
        '
        'btnexc
        '
        Me.btnexc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnexc.Location = New System.Drawing.Point(772, 38)
        Me.btnexc.Name = "btnexc"
        Me.btnexc.Size = New System.Drawing.Size(131, 46)
        Me.btnexc.TabIndex = 194
        Me.btnexc.Text = "Prueba Excel"
        Me.btnexc.UseVisualStyleBackColor = True
        '
        'btncarpz
        '
        Me.btncarpz.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btncarpz.Location = New System.Drawing.Point(772, 94)
        Me.btncarpz.Name = "btncarpz"
        Me.btncarpz.Size = New System.Drawing.Size(131, 46)
        Me.btncarpz.TabIndex = 195
        Me.btncarpz.Text = "Del folder Zip"
        Me.btncarpz.UseVisualStyleBackColor = True
        '
        'frmMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(934, 457)
        Me.Controls.Add(Me.btncarpz)
        Me.Controls.Add(Me.btnexc)
        Me.Controls.Add(Me.pbarv)
        Me.Controls.Add(Me.btngn)
        Me.Controls.Add(Me.lbler)
        Me.Controls.Add(Me.txtsol)
        Me.Controls.Add(Me.pnlsol)
        Me.Controls.Add(Me.pnlnac)
        Me.Controls.Add(Me.dtpag)
        Me.Controls.Add(Me.dtpev)
        Me.Controls.Add(Me.lblde)
        Me.Controls.Add(Me.lblha)
        Me.Controls.Add(Me.btndesc)
        Me.Controls.Add(Me.txtmen)
        Me.Controls.Add(Me.btnpru)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Menu de Operaciones de los Web Service de Lanvalor"
        Me.pnlsol.ResumeLayout(False)
        Me.pnlnac.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnpru As Button
    Friend WithEvents txtmen As TextBox
    Friend WithEvents btndesc As Button
    Friend WithEvents pnlsol As Panel
    Friend WithEvents cboag3 As ComboBox
    Friend WithEvents cboag2 As ComboBox
    Friend WithEvents cboag1 As ComboBox
    Friend WithEvents pnlnac As Panel
    Friend WithEvents cboev3 As ComboBox
    Friend WithEvents cboev2 As ComboBox
    Friend WithEvents cboev1 As ComboBox
    Friend WithEvents dtpag As DateTimePicker
    Friend WithEvents dtpev As DateTimePicker
    Friend WithEvents lblde As Label
    Friend WithEvents lblha As Label
    Friend WithEvents txtsol As TextBox
    Friend WithEvents lbler As Label
    Friend WithEvents btngn As Button
    Friend WithEvents pbarv As ProgressBar
    Friend WithEvents btnexc As Button
    Friend WithEvents btncarpz As Button
End Class
