<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigure
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigure))
        Me.Item4 = New Resco.Controls.DetailView.Item
        Me.txtServer = New Resco.Controls.DetailView.ItemTextBox
        Me.txtUser = New Resco.Controls.DetailView.ItemTextBox
        Me.txtPassword = New Resco.Controls.DetailView.ItemLink
        Me.txtDomain = New Resco.Controls.DetailView.ItemTextBox
        Me.txtAltDrive = New Resco.Controls.DetailView.ItemTextBox
        Me.Item5 = New Resco.Controls.DetailView.Item
        Me.txtMacAddress = New Resco.Controls.DetailView.Item
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.dvRDP = New Resco.Controls.DetailView.DetailView
        Me.txtOS = New Resco.Controls.DetailView.ItemComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.btCancel = New System.Windows.Forms.Button
        Me.btSave = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Item4
        '
        Me.Item4.Height = 5
        Me.Item4.ItemBorder = Resco.Controls.DetailView.ItemBorder.None
        Me.Item4.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Item4.Name = "Item4"
        Me.Item4.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        '
        'txtServer
        '
        Me.txtServer.Height = 18
        Me.txtServer.Label = "Server:"
        Me.txtServer.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtServer.LabelFont = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.TextFont = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        '
        'txtUser
        '
        Me.txtUser.Height = 18
        Me.txtUser.Label = "User:"
        Me.txtUser.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtUser.LabelFont = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.TextFont = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        '
        'txtPassword
        '
        Me.txtPassword.Editable = True
        Me.txtPassword.Height = 18
        Me.txtPassword.Label = "Password:"
        Me.txtPassword.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtPassword.LabelFont = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.TextFont = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        '
        'txtDomain
        '
        Me.txtDomain.Height = 18
        Me.txtDomain.Label = "Domain:"
        Me.txtDomain.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDomain.LabelFont = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.txtDomain.Name = "txtDomain"
        Me.txtDomain.TextFont = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        '
        'txtAltDrive
        '
        Me.txtAltDrive.Height = 18
        Me.txtAltDrive.Label = "Alt Drive:"
        Me.txtAltDrive.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtAltDrive.LabelFont = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.txtAltDrive.Name = "txtAltDrive"
        Me.txtAltDrive.TextFont = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        '
        'Item5
        '
        Me.Item5.Enabled = False
        Me.Item5.ItemBorder = Resco.Controls.DetailView.ItemBorder.None
        Me.Item5.Name = "Item5"
        '
        'txtMacAddress
        '
        Me.txtMacAddress.Enabled = False
        Me.txtMacAddress.Height = 18
        Me.txtMacAddress.ItemBorder = Resco.Controls.DetailView.ItemBorder.None
        Me.txtMacAddress.Label = "Device ID:"
        Me.txtMacAddress.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtMacAddress.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtMacAddress.Name = "txtMacAddress"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 271)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(238, 24)
        '
        'dvRDP
        '
        Me.dvRDP.Dock = System.Windows.Forms.DockStyle.Top
        Me.dvRDP.Items.Add(Me.Item4)
        Me.dvRDP.Items.Add(Me.txtServer)
        Me.dvRDP.Items.Add(Me.txtUser)
        Me.dvRDP.Items.Add(Me.txtPassword)
        Me.dvRDP.Items.Add(Me.txtDomain)
        Me.dvRDP.Items.Add(Me.txtAltDrive)
        Me.dvRDP.Items.Add(Me.txtOS)
        Me.dvRDP.Items.Add(Me.Item5)
        Me.dvRDP.Items.Add(Me.txtMacAddress)
        Me.dvRDP.LabelWidth = 82
        Me.dvRDP.Location = New System.Drawing.Point(0, 75)
        Me.dvRDP.Name = "dvRDP"
        Me.dvRDP.Size = New System.Drawing.Size(238, 164)
        Me.dvRDP.TabIndex = 1
        '
        'txtOS
        '
        Me.txtOS.Height = 18
        Me.txtOS.Label = "Server OS:"
        Me.txtOS.LabelAlignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtOS.LabelFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.txtOS.Name = "txtOS"
        Me.txtOS.StringData = New String() {"32 Bit", "64 Bit"}
        Me.txtOS.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 50)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(238, 25)
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Black
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 24)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(238, 1)
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.ForeColor = System.Drawing.Color.Black
        Me.TextBox1.Location = New System.Drawing.Point(0, 3)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(238, 19)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = "Terminal Server Credentials"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btCancel
        '
        Me.btCancel.BackColor = System.Drawing.Color.White
        Me.btCancel.Location = New System.Drawing.Point(168, 245)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(64, 20)
        Me.btCancel.TabIndex = 3
        Me.btCancel.Text = "Cancel"
        '
        'btSave
        '
        Me.btSave.BackColor = System.Drawing.Color.White
        Me.btSave.Location = New System.Drawing.Point(98, 245)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(64, 20)
        Me.btSave.TabIndex = 4
        Me.btSave.Text = "Save"
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(238, 50)
        '
        'frmConfigure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.btSave)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.dvRDP)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigure"
        Me.Text = "Configure Agility Mobile Connect"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents dvRDP As Resco.Controls.DetailView.DetailView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Item4 As Resco.Controls.DetailView.Item
    Friend WithEvents txtServer As Resco.Controls.DetailView.ItemTextBox
    Friend WithEvents txtUser As Resco.Controls.DetailView.ItemTextBox
    Friend WithEvents txtPassword As Resco.Controls.DetailView.ItemLink
    Friend WithEvents txtDomain As Resco.Controls.DetailView.ItemTextBox
    Friend WithEvents txtAltDrive As Resco.Controls.DetailView.ItemTextBox
    Friend WithEvents Item5 As Resco.Controls.DetailView.Item
    Friend WithEvents txtMacAddress As Resco.Controls.DetailView.Item
    Friend WithEvents txtOS As Resco.Controls.DetailView.ItemComboBox
End Class
