<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpload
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
        Me.picThumb = New System.Windows.Forms.PictureBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.checkboxPublic = New System.Windows.Forms.CheckBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.picThumb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picThumb
        '
        Me.picThumb.Image = My.Resources.Resources.loading
        Me.picThumb.Location = New System.Drawing.Point(50, 44)
        Me.picThumb.Margin = New System.Windows.Forms.Padding(6)
        Me.picThumb.Name = "picThumb"
        Me.picThumb.Size = New System.Drawing.Size(320, 231)
        Me.picThumb.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picThumb.TabIndex = 0
        Me.picThumb.TabStop = False
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(452, 44)
        Me.txtDesc.Margin = New System.Windows.Forms.Padding(6)
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(598, 144)
        Me.txtDesc.TabIndex = 2
        '
        'checkboxPublic
        '
        Me.checkboxPublic.AutoSize = True
        Me.checkboxPublic.Checked = True
        Me.checkboxPublic.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkboxPublic.Location = New System.Drawing.Point(452, 227)
        Me.checkboxPublic.Margin = New System.Windows.Forms.Padding(6)
        Me.checkboxPublic.Name = "checkboxPublic"
        Me.checkboxPublic.Size = New System.Drawing.Size(103, 29)
        Me.checkboxPublic.TabIndex = 3
        Me.checkboxPublic.Text = "Public"
        Me.checkboxPublic.UseVisualStyleBackColor = True
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Enabled = False
        Me.lblPassword.Location = New System.Drawing.Point(452, 287)
        Me.lblPassword.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(106, 25)
        Me.lblPassword.TabIndex = 3
        Me.lblPassword.Text = "Password"
        '
        'txtPassword
        '
        Me.txtPassword.Enabled = False
        Me.txtPassword.Location = New System.Drawing.Point(566, 281)
        Me.txtPassword.Margin = New System.Windows.Forms.Padding(6)
        Me.txtPassword.MaxLength = 12
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(216, 31)
        Me.txtPassword.TabIndex = 4
        '
        'btnUpload
        '
        Me.btnUpload.AutoSize = True
        Me.btnUpload.Location = New System.Drawing.Point(898, 346)
        Me.btnUpload.Margin = New System.Windows.Forms.Padding(6)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(150, 44)
        Me.btnUpload.TabIndex = 1
        Me.btnUpload.Text = "Upload"
        Me.btnUpload.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmUpload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1088, 422)
        Me.Controls.Add(Me.btnUpload)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.checkboxPublic)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.picThumb)
        Me.Margin = New System.Windows.Forms.Padding(6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpload"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Upload to screenshot.net"
        CType(Me.picThumb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picThumb As System.Windows.Forms.PictureBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents checkboxPublic As System.Windows.Forms.CheckBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
