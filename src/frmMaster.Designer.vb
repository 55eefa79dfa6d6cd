<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmMaster
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TabDetails = New System.Windows.Forms.TabControl()
        Me.TabNetwork = New System.Windows.Forms.TabPage()
        Me.PicGoodLAN = New System.Windows.Forms.PictureBox()
        Me.grpRouterDetails = New System.Windows.Forms.GroupBox()
        Me.txtPublicIP = New System.Windows.Forms.TextBox()
        Me.lblPublicIP = New GoodLAN.MyLabel()
        Me.txtPrivateIP = New System.Windows.Forms.TextBox()
        Me.lblPrivateIP = New GoodLAN.MyLabel()
        Me.grpHostDetails = New System.Windows.Forms.GroupBox()
        Me.ButRefresh = New System.Windows.Forms.Button()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblUserName = New GoodLAN.MyLabel()
        Me.txtNetwork = New System.Windows.Forms.TextBox()
        Me.lblNetwork = New GoodLAN.MyLabel()
        Me.txtDNSServers = New System.Windows.Forms.TextBox()
        Me.lblDNSServers = New GoodLAN.MyLabel()
        Me.txtGateway = New System.Windows.Forms.TextBox()
        Me.lblGateway = New GoodLAN.MyLabel()
        Me.txtSubnetMask = New System.Windows.Forms.TextBox()
        Me.lblSubnetMask = New GoodLAN.MyLabel()
        Me.txtIPAddress = New System.Windows.Forms.TextBox()
        Me.lblIPAddress = New GoodLAN.MyLabel()
        Me.txtHostName = New System.Windows.Forms.TextBox()
        Me.lblHostName = New GoodLAN.MyLabel()
        Me.TabFiles = New System.Windows.Forms.TabPage()
        Me.LblSendStatus = New GoodLAN.MyLabel()
        Me.GrpSendFile = New System.Windows.Forms.GroupBox()
        Me.ButClear = New System.Windows.Forms.Button()
        Me.ButSendFile = New System.Windows.Forms.Button()
        Me.TxtSendPort = New System.Windows.Forms.TextBox()
        Me.LblSendPort = New GoodLAN.MyLabel()
        Me.txtFileSize = New System.Windows.Forms.TextBox()
        Me.ButChooser = New System.Windows.Forms.Button()
        Me.TxtSendIP = New System.Windows.Forms.TextBox()
        Me.LblSendIP = New GoodLAN.MyLabel()
        Me.LblFileSize = New GoodLAN.MyLabel()
        Me.LblChooser = New GoodLAN.MyLabel()
        Me.TxtChooser = New System.Windows.Forms.TextBox()
        Me.GrpTransfers = New System.Windows.Forms.GroupBox()
        Me.MyLSSending = New GoodLAN.MyLS()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TxtGoodLAN = New System.Windows.Forms.TextBox()
        Me.LblGoodLANPath = New GoodLAN.MyLabel()
        Me.ButGoodLAN = New System.Windows.Forms.Button()
        Me.MyLSReceiving = New GoodLAN.MyLS()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.LsvLogs = New GoodLAN.MyListView()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.RtbAbout = New System.Windows.Forms.RichTextBox()
        Me.fileChooser = New System.Windows.Forms.OpenFileDialog()
        Me.TabDetails.SuspendLayout()
        Me.TabNetwork.SuspendLayout()
        CType(Me.PicGoodLAN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRouterDetails.SuspendLayout()
        Me.grpHostDetails.SuspendLayout()
        Me.TabFiles.SuspendLayout()
        Me.GrpSendFile.SuspendLayout()
        Me.GrpTransfers.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabDetails
        '
        Me.TabDetails.Controls.Add(Me.TabNetwork)
        Me.TabDetails.Controls.Add(Me.TabFiles)
        Me.TabDetails.Controls.Add(Me.TabPage3)
        Me.TabDetails.Controls.Add(Me.TabPage1)
        Me.TabDetails.Controls.Add(Me.TabPage2)
        Me.TabDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabDetails.Location = New System.Drawing.Point(0, 0)
        Me.TabDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.TabDetails.Name = "TabDetails"
        Me.TabDetails.SelectedIndex = 0
        Me.TabDetails.Size = New System.Drawing.Size(939, 567)
        Me.TabDetails.TabIndex = 0
        '
        'TabNetwork
        '
        Me.TabNetwork.BackColor = System.Drawing.Color.White
        Me.TabNetwork.Controls.Add(Me.PicGoodLAN)
        Me.TabNetwork.Controls.Add(Me.grpRouterDetails)
        Me.TabNetwork.Controls.Add(Me.grpHostDetails)
        Me.TabNetwork.Location = New System.Drawing.Point(4, 27)
        Me.TabNetwork.Margin = New System.Windows.Forms.Padding(4)
        Me.TabNetwork.Name = "TabNetwork"
        Me.TabNetwork.Padding = New System.Windows.Forms.Padding(4)
        Me.TabNetwork.Size = New System.Drawing.Size(931, 536)
        Me.TabNetwork.TabIndex = 0
        Me.TabNetwork.Text = "My Network"
        '
        'PicGoodLAN
        '
        Me.PicGoodLAN.Image = My.Resources.GLLogo
        Me.PicGoodLAN.Location = New System.Drawing.Point(11, 405)
        Me.PicGoodLAN.Margin = New System.Windows.Forms.Padding(4)
        Me.PicGoodLAN.Name = "PicGoodLAN"
        Me.PicGoodLAN.Size = New System.Drawing.Size(107, 98)
        Me.PicGoodLAN.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicGoodLAN.TabIndex = 19
        Me.PicGoodLAN.TabStop = False
        '
        'grpRouterDetails
        '
        Me.grpRouterDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpRouterDetails.Controls.Add(Me.txtPublicIP)
        Me.grpRouterDetails.Controls.Add(Me.lblPublicIP)
        Me.grpRouterDetails.Controls.Add(Me.txtPrivateIP)
        Me.grpRouterDetails.Controls.Add(Me.lblPrivateIP)
        Me.grpRouterDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRouterDetails.Location = New System.Drawing.Point(11, 261)
        Me.grpRouterDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.grpRouterDetails.Name = "grpRouterDetails"
        Me.grpRouterDetails.Padding = New System.Windows.Forms.Padding(4)
        Me.grpRouterDetails.Size = New System.Drawing.Size(907, 111)
        Me.grpRouterDetails.TabIndex = 14
        Me.grpRouterDetails.TabStop = False
        Me.grpRouterDetails.Text = "Router Details"
        '
        'txtPublicIP
        '
        Me.txtPublicIP.BackColor = System.Drawing.Color.White
        Me.txtPublicIP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPublicIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtPublicIP.Location = New System.Drawing.Point(155, 66)
        Me.txtPublicIP.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPublicIP.Name = "txtPublicIP"
        Me.txtPublicIP.ReadOnly = True
        Me.txtPublicIP.Size = New System.Drawing.Size(160, 16)
        Me.txtPublicIP.TabIndex = 18
        '
        'lblPublicIP
        '
        Me.lblPublicIP.AutoSize = True
        Me.lblPublicIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPublicIP.Location = New System.Drawing.Point(29, 66)
        Me.lblPublicIP.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPublicIP.Name = "lblPublicIP"
        Me.lblPublicIP.Size = New System.Drawing.Size(70, 17)
        Me.lblPublicIP.TabIndex = 17
        Me.lblPublicIP.Text = "Public IP :"
        '
        'txtPrivateIP
        '
        Me.txtPrivateIP.BackColor = System.Drawing.Color.White
        Me.txtPrivateIP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPrivateIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtPrivateIP.Location = New System.Drawing.Point(155, 34)
        Me.txtPrivateIP.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPrivateIP.Name = "txtPrivateIP"
        Me.txtPrivateIP.ReadOnly = True
        Me.txtPrivateIP.Size = New System.Drawing.Size(160, 16)
        Me.txtPrivateIP.TabIndex = 16
        '
        'lblPrivateIP
        '
        Me.lblPrivateIP.AutoSize = True
        Me.lblPrivateIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblPrivateIP.Location = New System.Drawing.Point(29, 34)
        Me.lblPrivateIP.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPrivateIP.Name = "lblPrivateIP"
        Me.lblPrivateIP.Size = New System.Drawing.Size(76, 17)
        Me.lblPrivateIP.TabIndex = 15
        Me.lblPrivateIP.Text = "Private IP :"
        '
        'grpHostDetails
        '
        Me.grpHostDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHostDetails.Controls.Add(Me.ButRefresh)
        Me.grpHostDetails.Controls.Add(Me.txtUserName)
        Me.grpHostDetails.Controls.Add(Me.lblUserName)
        Me.grpHostDetails.Controls.Add(Me.txtNetwork)
        Me.grpHostDetails.Controls.Add(Me.lblNetwork)
        Me.grpHostDetails.Controls.Add(Me.txtDNSServers)
        Me.grpHostDetails.Controls.Add(Me.lblDNSServers)
        Me.grpHostDetails.Controls.Add(Me.txtGateway)
        Me.grpHostDetails.Controls.Add(Me.lblGateway)
        Me.grpHostDetails.Controls.Add(Me.txtSubnetMask)
        Me.grpHostDetails.Controls.Add(Me.lblSubnetMask)
        Me.grpHostDetails.Controls.Add(Me.txtIPAddress)
        Me.grpHostDetails.Controls.Add(Me.lblIPAddress)
        Me.grpHostDetails.Controls.Add(Me.txtHostName)
        Me.grpHostDetails.Controls.Add(Me.lblHostName)
        Me.grpHostDetails.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.grpHostDetails.Location = New System.Drawing.Point(11, 17)
        Me.grpHostDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.grpHostDetails.Name = "grpHostDetails"
        Me.grpHostDetails.Padding = New System.Windows.Forms.Padding(4)
        Me.grpHostDetails.Size = New System.Drawing.Size(907, 224)
        Me.grpHostDetails.TabIndex = 0
        Me.grpHostDetails.TabStop = False
        Me.grpHostDetails.Text = "Host Details"
        '
        'ButRefresh
        '
        Me.ButRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButRefresh.BackColor = System.Drawing.Color.Transparent
        Me.ButRefresh.Enabled = False
        Me.ButRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButRefresh.Location = New System.Drawing.Point(784, 23)
        Me.ButRefresh.Margin = New System.Windows.Forms.Padding(4)
        Me.ButRefresh.Name = "ButRefresh"
        Me.ButRefresh.Size = New System.Drawing.Size(107, 31)
        Me.ButRefresh.TabIndex = 13
        Me.ButRefresh.Text = "Refresh"
        Me.ButRefresh.UseVisualStyleBackColor = False
        '
        'txtUserName
        '
        Me.txtUserName.BackColor = System.Drawing.Color.White
        Me.txtUserName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtUserName.Location = New System.Drawing.Point(155, 65)
        Me.txtUserName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.ReadOnly = True
        Me.txtUserName.Size = New System.Drawing.Size(160, 16)
        Me.txtUserName.TabIndex = 2
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblUserName.Location = New System.Drawing.Point(29, 65)
        Me.lblUserName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(87, 17)
        Me.lblUserName.TabIndex = 12
        Me.lblUserName.Text = "User Name :"
        '
        'txtNetwork
        '
        Me.txtNetwork.BackColor = System.Drawing.Color.White
        Me.txtNetwork.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNetwork.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNetwork.Location = New System.Drawing.Point(155, 188)
        Me.txtNetwork.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNetwork.Name = "txtNetwork"
        Me.txtNetwork.ReadOnly = True
        Me.txtNetwork.Size = New System.Drawing.Size(521, 16)
        Me.txtNetwork.TabIndex = 10
        '
        'lblNetwork
        '
        Me.lblNetwork.AutoSize = True
        Me.lblNetwork.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetwork.Location = New System.Drawing.Point(29, 188)
        Me.lblNetwork.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNetwork.Name = "lblNetwork"
        Me.lblNetwork.Size = New System.Drawing.Size(67, 17)
        Me.lblNetwork.TabIndex = 9
        Me.lblNetwork.Text = "Network :"
        '
        'txtDNSServers
        '
        Me.txtDNSServers.BackColor = System.Drawing.Color.White
        Me.txtDNSServers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDNSServers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtDNSServers.Location = New System.Drawing.Point(651, 65)
        Me.txtDNSServers.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDNSServers.Multiline = True
        Me.txtDNSServers.Name = "txtDNSServers"
        Me.txtDNSServers.ReadOnly = True
        Me.txtDNSServers.Size = New System.Drawing.Size(240, 101)
        Me.txtDNSServers.TabIndex = 12
        '
        'lblDNSServers
        '
        Me.lblDNSServers.AutoSize = True
        Me.lblDNSServers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDNSServers.Location = New System.Drawing.Point(521, 65)
        Me.lblDNSServers.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDNSServers.Name = "lblDNSServers"
        Me.lblDNSServers.Size = New System.Drawing.Size(108, 17)
        Me.lblDNSServers.TabIndex = 11
        Me.lblDNSServers.Text = "DNS Server(s) :"
        '
        'txtGateway
        '
        Me.txtGateway.BackColor = System.Drawing.Color.White
        Me.txtGateway.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGateway.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtGateway.Location = New System.Drawing.Point(155, 158)
        Me.txtGateway.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGateway.Name = "txtGateway"
        Me.txtGateway.ReadOnly = True
        Me.txtGateway.Size = New System.Drawing.Size(160, 16)
        Me.txtGateway.TabIndex = 8
        '
        'lblGateway
        '
        Me.lblGateway.AutoSize = True
        Me.lblGateway.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateway.Location = New System.Drawing.Point(29, 158)
        Me.lblGateway.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGateway.Name = "lblGateway"
        Me.lblGateway.Size = New System.Drawing.Size(71, 17)
        Me.lblGateway.TabIndex = 7
        Me.lblGateway.Text = "Gateway :"
        '
        'txtSubnetMask
        '
        Me.txtSubnetMask.BackColor = System.Drawing.Color.White
        Me.txtSubnetMask.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSubnetMask.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtSubnetMask.Location = New System.Drawing.Point(155, 127)
        Me.txtSubnetMask.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSubnetMask.Name = "txtSubnetMask"
        Me.txtSubnetMask.ReadOnly = True
        Me.txtSubnetMask.Size = New System.Drawing.Size(160, 16)
        Me.txtSubnetMask.TabIndex = 6
        '
        'lblSubnetMask
        '
        Me.lblSubnetMask.AutoSize = True
        Me.lblSubnetMask.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblSubnetMask.Location = New System.Drawing.Point(29, 127)
        Me.lblSubnetMask.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSubnetMask.Name = "lblSubnetMask"
        Me.lblSubnetMask.Size = New System.Drawing.Size(98, 17)
        Me.lblSubnetMask.TabIndex = 5
        Me.lblSubnetMask.Text = "Subnet mask :"
        Me.lblSubnetMask.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIPAddress
        '
        Me.txtIPAddress.BackColor = System.Drawing.Color.White
        Me.txtIPAddress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIPAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtIPAddress.Location = New System.Drawing.Point(155, 96)
        Me.txtIPAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.txtIPAddress.Name = "txtIPAddress"
        Me.txtIPAddress.ReadOnly = True
        Me.txtIPAddress.Size = New System.Drawing.Size(160, 16)
        Me.txtIPAddress.TabIndex = 4
        '
        'lblIPAddress
        '
        Me.lblIPAddress.AutoSize = True
        Me.lblIPAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblIPAddress.Location = New System.Drawing.Point(29, 96)
        Me.lblIPAddress.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblIPAddress.Name = "lblIPAddress"
        Me.lblIPAddress.Size = New System.Drawing.Size(84, 17)
        Me.lblIPAddress.TabIndex = 3
        Me.lblIPAddress.Text = "IP Address :"
        '
        'txtHostName
        '
        Me.txtHostName.BackColor = System.Drawing.Color.White
        Me.txtHostName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHostName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.txtHostName.Location = New System.Drawing.Point(155, 34)
        Me.txtHostName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHostName.Name = "txtHostName"
        Me.txtHostName.ReadOnly = True
        Me.txtHostName.Size = New System.Drawing.Size(333, 16)
        Me.txtHostName.TabIndex = 1
        '
        'lblHostName
        '
        Me.lblHostName.AutoSize = True
        Me.lblHostName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblHostName.Location = New System.Drawing.Point(29, 34)
        Me.lblHostName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHostName.Name = "lblHostName"
        Me.lblHostName.Size = New System.Drawing.Size(86, 17)
        Me.lblHostName.TabIndex = 1
        Me.lblHostName.Text = "Host Name :"
        Me.lblHostName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabFiles
        '
        Me.TabFiles.BackColor = System.Drawing.Color.White
        Me.TabFiles.Controls.Add(Me.LblSendStatus)
        Me.TabFiles.Controls.Add(Me.GrpSendFile)
        Me.TabFiles.Controls.Add(Me.GrpTransfers)
        Me.TabFiles.Location = New System.Drawing.Point(4, 27)
        Me.TabFiles.Margin = New System.Windows.Forms.Padding(4)
        Me.TabFiles.Name = "TabFiles"
        Me.TabFiles.Padding = New System.Windows.Forms.Padding(4)
        Me.TabFiles.Size = New System.Drawing.Size(931, 536)
        Me.TabFiles.TabIndex = 1
        Me.TabFiles.Text = "Send File"
        '
        'LblSendStatus
        '
        Me.LblSendStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSendStatus.ForeColor = System.Drawing.Color.Blue
        Me.LblSendStatus.Location = New System.Drawing.Point(381, 178)
        Me.LblSendStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblSendStatus.Name = "LblSendStatus"
        Me.LblSendStatus.Padding = New System.Windows.Forms.Padding(4)
        Me.LblSendStatus.Size = New System.Drawing.Size(536, 28)
        Me.LblSendStatus.TabIndex = 3
        Me.LblSendStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpSendFile
        '
        Me.GrpSendFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpSendFile.Controls.Add(Me.ButClear)
        Me.GrpSendFile.Controls.Add(Me.ButSendFile)
        Me.GrpSendFile.Controls.Add(Me.TxtSendPort)
        Me.GrpSendFile.Controls.Add(Me.LblSendPort)
        Me.GrpSendFile.Controls.Add(Me.txtFileSize)
        Me.GrpSendFile.Controls.Add(Me.ButChooser)
        Me.GrpSendFile.Controls.Add(Me.TxtSendIP)
        Me.GrpSendFile.Controls.Add(Me.LblSendIP)
        Me.GrpSendFile.Controls.Add(Me.LblFileSize)
        Me.GrpSendFile.Controls.Add(Me.LblChooser)
        Me.GrpSendFile.Controls.Add(Me.TxtChooser)
        Me.GrpSendFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpSendFile.Location = New System.Drawing.Point(11, 17)
        Me.GrpSendFile.Margin = New System.Windows.Forms.Padding(4)
        Me.GrpSendFile.Name = "GrpSendFile"
        Me.GrpSendFile.Padding = New System.Windows.Forms.Padding(4)
        Me.GrpSendFile.Size = New System.Drawing.Size(907, 158)
        Me.GrpSendFile.TabIndex = 2
        Me.GrpSendFile.TabStop = False
        Me.GrpSendFile.Text = "Send File"
        '
        'ButClear
        '
        Me.ButClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButClear.Location = New System.Drawing.Point(667, 113)
        Me.ButClear.Margin = New System.Windows.Forms.Padding(4)
        Me.ButClear.Name = "ButClear"
        Me.ButClear.Size = New System.Drawing.Size(100, 28)
        Me.ButClear.TabIndex = 9
        Me.ButClear.Text = "Clear"
        Me.ButClear.UseVisualStyleBackColor = True
        '
        'ButSendFile
        '
        Me.ButSendFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButSendFile.Location = New System.Drawing.Point(541, 113)
        Me.ButSendFile.Margin = New System.Windows.Forms.Padding(4)
        Me.ButSendFile.Name = "ButSendFile"
        Me.ButSendFile.Size = New System.Drawing.Size(100, 28)
        Me.ButSendFile.TabIndex = 6
        Me.ButSendFile.Text = "Send file"
        Me.ButSendFile.UseVisualStyleBackColor = True
        '
        'TxtSendPort
        '
        Me.TxtSendPort.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TxtSendPort.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TxtSendPort.BackColor = System.Drawing.Color.White
        Me.TxtSendPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSendPort.Location = New System.Drawing.Point(471, 116)
        Me.TxtSendPort.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtSendPort.Name = "TxtSendPort"
        Me.TxtSendPort.Size = New System.Drawing.Size(61, 23)
        Me.TxtSendPort.TabIndex = 4
        '
        'LblSendPort
        '
        Me.LblSendPort.AutoSize = True
        Me.LblSendPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSendPort.Location = New System.Drawing.Point(367, 119)
        Me.LblSendPort.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblSendPort.Name = "LblSendPort"
        Me.LblSendPort.Size = New System.Drawing.Size(95, 17)
        Me.LblSendPort.TabIndex = 3
        Me.LblSendPort.Text = "Remote Port :"
        '
        'txtFileSize
        '
        Me.txtFileSize.BackColor = System.Drawing.Color.White
        Me.txtFileSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileSize.Location = New System.Drawing.Point(171, 75)
        Me.txtFileSize.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFileSize.Name = "txtFileSize"
        Me.txtFileSize.ReadOnly = True
        Me.txtFileSize.Size = New System.Drawing.Size(361, 23)
        Me.txtFileSize.TabIndex = 6
        '
        'ButChooser
        '
        Me.ButChooser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButChooser.Location = New System.Drawing.Point(775, 33)
        Me.ButChooser.Margin = New System.Windows.Forms.Padding(4)
        Me.ButChooser.Name = "ButChooser"
        Me.ButChooser.Size = New System.Drawing.Size(100, 28)
        Me.ButChooser.TabIndex = 5
        Me.ButChooser.Text = "Choose file"
        Me.ButChooser.UseVisualStyleBackColor = True
        '
        'TxtSendIP
        '
        Me.TxtSendIP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TxtSendIP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TxtSendIP.BackColor = System.Drawing.Color.White
        Me.TxtSendIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSendIP.Location = New System.Drawing.Point(171, 116)
        Me.TxtSendIP.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtSendIP.Name = "TxtSendIP"
        Me.TxtSendIP.Size = New System.Drawing.Size(161, 23)
        Me.TxtSendIP.TabIndex = 2
        '
        'LblSendIP
        '
        Me.LblSendIP.AutoSize = True
        Me.LblSendIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSendIP.Location = New System.Drawing.Point(24, 119)
        Me.LblSendIP.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblSendIP.Name = "LblSendIP"
        Me.LblSendIP.Size = New System.Drawing.Size(137, 17)
        Me.LblSendIP.TabIndex = 0
        Me.LblSendIP.Text = "Remote IP Address :"
        '
        'LblFileSize
        '
        Me.LblFileSize.AutoSize = True
        Me.LblFileSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFileSize.Location = New System.Drawing.Point(24, 79)
        Me.LblFileSize.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblFileSize.Name = "LblFileSize"
        Me.LblFileSize.Size = New System.Drawing.Size(105, 17)
        Me.LblFileSize.TabIndex = 3
        Me.LblFileSize.Text = "Size of the file :"
        '
        'LblChooser
        '
        Me.LblChooser.AutoSize = True
        Me.LblChooser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblChooser.Location = New System.Drawing.Point(24, 38)
        Me.LblChooser.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblChooser.Name = "LblChooser"
        Me.LblChooser.Size = New System.Drawing.Size(137, 17)
        Me.LblChooser.TabIndex = 2
        Me.LblChooser.Text = "Choose file to send :"
        '
        'TxtChooser
        '
        Me.TxtChooser.BackColor = System.Drawing.Color.White
        Me.TxtChooser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtChooser.Location = New System.Drawing.Point(171, 36)
        Me.TxtChooser.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtChooser.Name = "TxtChooser"
        Me.TxtChooser.ReadOnly = True
        Me.TxtChooser.Size = New System.Drawing.Size(595, 23)
        Me.TxtChooser.TabIndex = 1
        '
        'GrpTransfers
        '
        Me.GrpTransfers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpTransfers.Controls.Add(Me.MyLSSending)
        Me.GrpTransfers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpTransfers.Location = New System.Drawing.Point(11, 204)
        Me.GrpTransfers.Margin = New System.Windows.Forms.Padding(4)
        Me.GrpTransfers.Name = "GrpTransfers"
        Me.GrpTransfers.Padding = New System.Windows.Forms.Padding(4)
        Me.GrpTransfers.Size = New System.Drawing.Size(907, 319)
        Me.GrpTransfers.TabIndex = 1
        Me.GrpTransfers.TabStop = False
        Me.GrpTransfers.Text = "Files Transfers - Sending"
        '
        'MyLSSending
        '
        Me.MyLSSending.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyLSSending.AutoScroll = True
        Me.MyLSSending.BackColor = System.Drawing.Color.White
        Me.MyLSSending.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MyLSSending.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MyLSSending.Location = New System.Drawing.Point(8, 23)
        Me.MyLSSending.Margin = New System.Windows.Forms.Padding(5)
        Me.MyLSSending.Name = "MyLSSending"
        Me.MyLSSending.Size = New System.Drawing.Size(893, 288)
        Me.MyLSSending.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 27)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(931, 536)
        Me.TabPage3.TabIndex = 4
        Me.TabPage3.Text = "Receive File"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TxtGoodLAN)
        Me.GroupBox1.Controls.Add(Me.LblGoodLANPath)
        Me.GroupBox1.Controls.Add(Me.ButGoodLAN)
        Me.GroupBox1.Controls.Add(Me.MyLSReceiving)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(11, 17)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(907, 508)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Files Transfers - Receiving"
        '
        'TxtGoodLAN
        '
        Me.TxtGoodLAN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtGoodLAN.BackColor = System.Drawing.Color.White
        Me.TxtGoodLAN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtGoodLAN.Location = New System.Drawing.Point(163, 474)
        Me.TxtGoodLAN.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtGoodLAN.Name = "TxtGoodLAN"
        Me.TxtGoodLAN.ReadOnly = True
        Me.TxtGoodLAN.Size = New System.Drawing.Size(595, 23)
        Me.TxtGoodLAN.TabIndex = 9
        '
        'LblGoodLANPath
        '
        Me.LblGoodLANPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblGoodLANPath.Location = New System.Drawing.Point(8, 478)
        Me.LblGoodLANPath.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblGoodLANPath.Name = "LblGoodLANPath"
        Me.LblGoodLANPath.Size = New System.Drawing.Size(149, 16)
        Me.LblGoodLANPath.TabIndex = 8
        Me.LblGoodLANPath.Text = "Good LAN Folder :"
        '
        'ButGoodLAN
        '
        Me.ButGoodLAN.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButGoodLAN.BackColor = System.Drawing.Color.Transparent
        Me.ButGoodLAN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButGoodLAN.Location = New System.Drawing.Point(767, 471)
        Me.ButGoodLAN.Margin = New System.Windows.Forms.Padding(4)
        Me.ButGoodLAN.Name = "ButGoodLAN"
        Me.ButGoodLAN.Size = New System.Drawing.Size(132, 28)
        Me.ButGoodLAN.TabIndex = 7
        Me.ButGoodLAN.Text = "Open Folder"
        Me.ButGoodLAN.UseVisualStyleBackColor = False
        '
        'MyLSReceiving
        '
        Me.MyLSReceiving.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyLSReceiving.AutoScroll = True
        Me.MyLSReceiving.BackColor = System.Drawing.Color.White
        Me.MyLSReceiving.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MyLSReceiving.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MyLSReceiving.Location = New System.Drawing.Point(8, 23)
        Me.MyLSReceiving.Margin = New System.Windows.Forms.Padding(5)
        Me.MyLSReceiving.Name = "MyLSReceiving"
        Me.MyLSReceiving.Size = New System.Drawing.Size(893, 441)
        Me.MyLSReceiving.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.LsvLogs)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(931, 536)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Logs"
        '
        'LsvLogs
        '
        Me.LsvLogs.BackColor = System.Drawing.Color.White
        Me.LsvLogs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9})
        Me.LsvLogs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LsvLogs.FullRowSelect = True
        Me.LsvLogs.HideSelection = False
        Me.LsvLogs.Location = New System.Drawing.Point(0, 0)
        Me.LsvLogs.Margin = New System.Windows.Forms.Padding(4)
        Me.LsvLogs.MultiSelect = False
        Me.LsvLogs.Name = "LsvLogs"
        Me.LsvLogs.Size = New System.Drawing.Size(931, 536)
        Me.LsvLogs.TabIndex = 0
        Me.LsvLogs.UseCompatibleStateImageBehavior = False
        Me.LsvLogs.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Sl."
        Me.ColumnHeader6.Width = 30
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Event"
        Me.ColumnHeader7.Width = 250
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Result"
        Me.ColumnHeader8.Width = 250
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Time"
        Me.ColumnHeader9.Width = 108
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.RtbAbout)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(931, 536)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "About"
        '
        'RtbAbout
        '
        Me.RtbAbout.BackColor = System.Drawing.Color.White
        Me.RtbAbout.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RtbAbout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RtbAbout.Location = New System.Drawing.Point(0, 0)
        Me.RtbAbout.Margin = New System.Windows.Forms.Padding(4)
        Me.RtbAbout.Name = "RtbAbout"
        Me.RtbAbout.ReadOnly = True
        Me.RtbAbout.Size = New System.Drawing.Size(931, 536)
        Me.RtbAbout.TabIndex = 0
        Me.RtbAbout.Text = ""
        '
        'fileChooser
        '
        Me.fileChooser.FileName = "OpenFileDialog1"
        '
        'FrmMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(939, 567)
        Me.Controls.Add(Me.TabDetails)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(954, 605)
        Me.Name = "FrmMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = MY_CAPTION
        Me.TabDetails.ResumeLayout(False)
        Me.TabNetwork.ResumeLayout(False)
        CType(Me.PicGoodLAN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRouterDetails.ResumeLayout(False)
        Me.grpRouterDetails.PerformLayout()
        Me.grpHostDetails.ResumeLayout(False)
        Me.grpHostDetails.PerformLayout()
        Me.TabFiles.ResumeLayout(False)
        Me.GrpSendFile.ResumeLayout(False)
        Me.GrpSendFile.PerformLayout()
        Me.GrpTransfers.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabDetails As TabControl
    Friend WithEvents TabNetwork As TabPage
    Friend WithEvents TabFiles As TabPage
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents GrpTransfers As GroupBox
    Friend WithEvents GrpSendFile As GroupBox
    Friend WithEvents LblFileSize As MyLabel
    Friend WithEvents LblChooser As MyLabel
    Friend WithEvents TxtChooser As TextBox
    Friend WithEvents fileChooser As OpenFileDialog
    Friend WithEvents ButChooser As Button
    Friend WithEvents LblSendIP As MyLabel
    Friend WithEvents ButSendFile As Button
    Friend WithEvents TxtSendPort As TextBox
    Friend WithEvents LblSendPort As MyLabel
    Friend WithEvents TxtSendIP As TextBox
    Friend WithEvents txtFileSize As TextBox
    Friend WithEvents grpRouterDetails As GroupBox
    Friend WithEvents txtPublicIP As TextBox
    Friend WithEvents lblPublicIP As MyLabel
    Friend WithEvents txtPrivateIP As TextBox
    Friend WithEvents lblPrivateIP As MyLabel
    Friend WithEvents grpHostDetails As GroupBox
    Friend WithEvents txtUserName As TextBox
    Friend WithEvents lblUserName As MyLabel
    Friend WithEvents txtNetwork As TextBox
    Friend WithEvents lblNetwork As MyLabel
    Friend WithEvents txtDNSServers As TextBox
    Friend WithEvents lblDNSServers As MyLabel
    Friend WithEvents txtGateway As TextBox
    Friend WithEvents lblGateway As MyLabel
    Friend WithEvents txtSubnetMask As TextBox
    Friend WithEvents lblSubnetMask As MyLabel
    Friend WithEvents txtIPAddress As TextBox
    Friend WithEvents lblIPAddress As MyLabel
    Friend WithEvents txtHostName As TextBox
    Friend WithEvents lblHostName As MyLabel
    Friend WithEvents ButRefresh As Button
    Friend WithEvents LsvLogs As MyListView
    Friend WithEvents ColumnHeader6 As ColumnHeader
    Friend WithEvents ColumnHeader7 As ColumnHeader
    Friend WithEvents ColumnHeader8 As ColumnHeader
    Friend WithEvents ColumnHeader9 As ColumnHeader
    Friend WithEvents RtbAbout As RichTextBox
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents MyLSSending As MyLS
    Friend WithEvents MyLSReceiving As MyLS
    Friend WithEvents ButGoodLAN As Button
    Friend WithEvents ButClear As Button
    Friend WithEvents LblSendStatus As MyLabel
    Friend WithEvents LblGoodLANPath As MyLabel
    Friend WithEvents TxtGoodLAN As TextBox
    Friend WithEvents PicGoodLAN As PictureBox
End Class
