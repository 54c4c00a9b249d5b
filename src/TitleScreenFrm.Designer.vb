<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TitleScreenFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TitleScreenFrm))
        Me.tmrIntro = New System.Windows.Forms.Timer(Me.components)
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblProgramName = New System.Windows.Forms.Label()
        Me.lblDetails = New System.Windows.Forms.Label()
        Me.TxtRegd = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'tmrIntro
        '
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.BackColor = System.Drawing.Color.Blue
        Me.lblCompany.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCompany.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompany.ForeColor = System.Drawing.Color.White
        Me.lblCompany.Location = New System.Drawing.Point(123, 60)
        Me.lblCompany.MinimumSize = New System.Drawing.Size(300, 0)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(300, 34)
        Me.lblCompany.TabIndex = 3
        Me.lblCompany.Text = "EXAMPLE AUTOMATION"
        Me.lblCompany.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgramName
        '
        Me.lblProgramName.AutoSize = True
        Me.lblProgramName.BackColor = System.Drawing.Color.White
        Me.lblProgramName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProgramName.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramName.ForeColor = System.Drawing.Color.Red
        Me.lblProgramName.Location = New System.Drawing.Point(146, 111)
        Me.lblProgramName.MinimumSize = New System.Drawing.Size(260, 0)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Size = New System.Drawing.Size(260, 25)
        Me.lblProgramName.TabIndex = 4
        Me.lblProgramName.Text = "RENRATEC V1.06"
        Me.lblProgramName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDetails
        '
        Me.lblDetails.AutoSize = True
        Me.lblDetails.BackColor = System.Drawing.Color.LightSkyBlue
        Me.lblDetails.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDetails.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDetails.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDetails.Location = New System.Drawing.Point(146, 181)
        Me.lblDetails.MinimumSize = New System.Drawing.Size(260, 80)
        Me.lblDetails.Name = "lblDetails"
        Me.lblDetails.Size = New System.Drawing.Size(260, 80)
        Me.lblDetails.TabIndex = 5
        Me.lblDetails.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtRegd
        '
        Me.TxtRegd.AutoSize = True
        Me.TxtRegd.BackColor = System.Drawing.Color.White
        Me.TxtRegd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TxtRegd.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRegd.ForeColor = System.Drawing.Color.Black
        Me.TxtRegd.Location = New System.Drawing.Point(66, 287)
        Me.TxtRegd.MinimumSize = New System.Drawing.Size(260, 0)
        Me.TxtRegd.Name = "TxtRegd"
        Me.TxtRegd.Size = New System.Drawing.Size(416, 25)
        Me.TxtRegd.TabIndex = 6
        Me.TxtRegd.Text = "This Copy of TELRIRIX-ModbusTCP is unregistered"
        Me.TxtRegd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TitleScreenFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DodgerBlue
        Me.ClientSize = New System.Drawing.Size(537, 341)
        Me.Controls.Add(Me.TxtRegd)
        Me.Controls.Add(Me.lblDetails)
        Me.Controls.Add(Me.lblProgramName)
        Me.Controls.Add(Me.lblCompany)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TitleScreenFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = "Product Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tmrIntro As System.Windows.Forms.Timer
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents lblProgramName As System.Windows.Forms.Label
    Friend WithEvents lblDetails As System.Windows.Forms.Label
    Friend WithEvents TxtRegd As System.Windows.Forms.Label
End Class
