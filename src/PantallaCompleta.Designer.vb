<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PantallaCompleta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PantallaCompleta))
        Me.ImageBox1 = New Cyotek.Windows.Forms.ImageBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Bot_impr = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Descargar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ImageBox1
        '
        Me.ImageBox1.BackColor = System.Drawing.Color.Black
        Me.ImageBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ImageBox1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImageBox1.ForeColor = System.Drawing.Color.Wheat
        Me.ImageBox1.GridColor = System.Drawing.Color.Black
        Me.ImageBox1.GridColorAlternate = System.Drawing.Color.Black
        Me.ImageBox1.Location = New System.Drawing.Point(-1, 32)
        Me.ImageBox1.Name = "ImageBox1"
        Me.ImageBox1.Size = New System.Drawing.Size(325, 338)
        Me.ImageBox1.TabIndex = 0
        Me.ImageBox1.Text = "© Archivo Documental Ejemplo"
        Me.ImageBox1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ComboBox1.DropDownHeight = 800
        Me.ComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.IntegralHeight = False
        Me.ComboBox1.Location = New System.Drawing.Point(220, 4)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(53, 25)
        Me.ComboBox1.TabIndex = 8
        '
        'Bot_impr
        '
        Me.Bot_impr.BackColor = System.Drawing.Color.Black
        Me.Bot_impr.BackgroundImage = My.Resources.Resources.printer
        Me.Bot_impr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Bot_impr.FlatAppearance.BorderSize = 0
        Me.Bot_impr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bot_impr.Location = New System.Drawing.Point(-1, 2)
        Me.Bot_impr.Name = "Bot_impr"
        Me.Bot_impr.Size = New System.Drawing.Size(35, 26)
        Me.Bot_impr.TabIndex = 14
        Me.Bot_impr.UseVisualStyleBackColor = False
        Me.Bot_impr.Visible = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Black
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button5.Image = My.Resources.Resources.fullpage_over
        Me.Button5.Location = New System.Drawing.Point(443, 0)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(35, 32)
        Me.Button5.TabIndex = 13
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Black
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button4.Image = My.Resources.Resources.zoomout_hover
        Me.Button4.Location = New System.Drawing.Point(374, 0)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(27, 32)
        Me.Button4.TabIndex = 12
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Black
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.Image = My.Resources.Resources.zoomin_hover
        Me.Button3.Location = New System.Drawing.Point(342, 0)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(31, 32)
        Me.Button3.TabIndex = 11
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Black
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Image = My.Resources.Resources.previous_over
        Me.Button2.Location = New System.Drawing.Point(186, -1)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(31, 32)
        Me.Button2.TabIndex = 10
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Black
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Image = My.Resources.Resources.next_over
        Me.Button1.Location = New System.Drawing.Point(276, -1)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(28, 32)
        Me.Button1.TabIndex = 9
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Descargar
        '
        Me.Descargar.BackColor = System.Drawing.Color.Black
        Me.Descargar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Descargar.FlatAppearance.BorderSize = 0
        Me.Descargar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Descargar.Image = CType(resources.GetObject("Descargar.Image"), System.Drawing.Image)
        Me.Descargar.Location = New System.Drawing.Point(149, -1)
        Me.Descargar.Name = "Descargar"
        Me.Descargar.Size = New System.Drawing.Size(31, 32)
        Me.Descargar.TabIndex = 15
        Me.Descargar.UseVisualStyleBackColor = False
        Me.Descargar.Visible = False
        '
        'PantallaCompleta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(481, 425)
        Me.Controls.Add(Me.Descargar)
        Me.Controls.Add(Me.Bot_impr)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.ImageBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PantallaCompleta"
        Me.Text = "PantallaCompleta"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ImageBox1 As Cyotek.Windows.Forms.ImageBox
    Friend WithEvents Button5 As Windows.Forms.Button
    Friend WithEvents Button4 As Windows.Forms.Button
    Friend WithEvents Button3 As Windows.Forms.Button
    Friend WithEvents Button2 As Windows.Forms.Button
    Friend WithEvents Button1 As Windows.Forms.Button
    Friend WithEvents ComboBox1 As Windows.Forms.ComboBox
    Friend WithEvents Bot_impr As Windows.Forms.Button
    Friend WithEvents Descargar As Windows.Forms.Button
End Class
