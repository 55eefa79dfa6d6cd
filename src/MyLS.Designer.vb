<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyLS
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.Column1 = New System.Windows.Forms.Panel()
        Me.Label1 = New GoodLAN.MyLabel()
        Me.Column2 = New System.Windows.Forms.Panel()
        Me.Label2 = New GoodLAN.MyLabel()
        Me.Column3 = New System.Windows.Forms.Panel()
        Me.Label3 = New GoodLAN.MyLabel()
        Me.Column4 = New System.Windows.Forms.Panel()
        Me.Label4 = New GoodLAN.MyLabel()
        Me.Column5 = New System.Windows.Forms.Panel()
        Me.Label5 = New GoodLAN.MyLabel()
        Me.Column6 = New System.Windows.Forms.Panel()
        Me.Label6 = New GoodLAN.MyLabel()
        Me.Column7 = New System.Windows.Forms.Panel()
        Me.Label7 = New GoodLAN.MyLabel()
        Me.Divider1 = New System.Windows.Forms.Panel()
        Me.Divider2 = New System.Windows.Forms.Panel()
        Me.Divider3 = New System.Windows.Forms.Panel()
        Me.Divider4 = New System.Windows.Forms.Panel()
        Me.Divider5 = New System.Windows.Forms.Panel()
        Me.Divider6 = New System.Windows.Forms.Panel()
        Me.Divider7 = New System.Windows.Forms.Panel()
        Me.Column1.SuspendLayout()
        Me.Column2.SuspendLayout()
        Me.Column3.SuspendLayout()
        Me.Column4.SuspendLayout()
        Me.Column5.SuspendLayout()
        Me.Column6.SuspendLayout()
        Me.Column7.SuspendLayout()
        Me.SuspendLayout()
        '
        'Column1
        '
        Me.Column1.BackColor = System.Drawing.Color.White
        Me.Column1.Controls.Add(Me.Label1)
        Me.Column1.Location = New System.Drawing.Point(0, 0)
        Me.Column1.Name = "Column1"
        Me.Column1.Size = New System.Drawing.Size(30, 197)
        Me.Column1.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoEllipsis = True
        Me.Label1.BackColor = System.Drawing.Color.Gainsboro
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = " Sl."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Column2
        '
        Me.Column2.BackColor = System.Drawing.Color.White
        Me.Column2.Controls.Add(Me.Label2)
        Me.Column2.Location = New System.Drawing.Point(30, 0)
        Me.Column2.Name = "Column2"
        Me.Column2.Size = New System.Drawing.Size(115, 197)
        Me.Column2.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoEllipsis = True
        Me.Label2.BackColor = System.Drawing.Color.Gainsboro
        Me.Label2.Location = New System.Drawing.Point(1, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = " User @ Host"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Column3
        '
        Me.Column3.BackColor = System.Drawing.Color.White
        Me.Column3.Controls.Add(Me.Label3)
        Me.Column3.Location = New System.Drawing.Point(145, 0)
        Me.Column3.Name = "Column3"
        Me.Column3.Size = New System.Drawing.Size(140, 197)
        Me.Column3.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoEllipsis = True
        Me.Label3.BackColor = System.Drawing.Color.Gainsboro
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = " Source ( IP : Port )"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Column4
        '
        Me.Column4.BackColor = System.Drawing.Color.White
        Me.Column4.Controls.Add(Me.Label4)
        Me.Column4.Location = New System.Drawing.Point(285, 0)
        Me.Column4.Name = "Column4"
        Me.Column4.Size = New System.Drawing.Size(140, 197)
        Me.Column4.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoEllipsis = True
        Me.Label4.BackColor = System.Drawing.Color.Gainsboro
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 20)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = " Destination ( IP : Port )"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Column5
        '
        Me.Column5.BackColor = System.Drawing.Color.White
        Me.Column5.Controls.Add(Me.Label5)
        Me.Column5.Location = New System.Drawing.Point(425, 0)
        Me.Column5.Name = "Column5"
        Me.Column5.Size = New System.Drawing.Size(80, 197)
        Me.Column5.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoEllipsis = True
        Me.Label5.BackColor = System.Drawing.Color.Gainsboro
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 20)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = " File Name"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Column6
        '
        Me.Column6.BackColor = System.Drawing.Color.White
        Me.Column6.Controls.Add(Me.Label6)
        Me.Column6.Location = New System.Drawing.Point(505, 0)
        Me.Column6.Name = "Column6"
        Me.Column6.Size = New System.Drawing.Size(60, 197)
        Me.Column6.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoEllipsis = True
        Me.Label6.BackColor = System.Drawing.Color.Gainsboro
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 20)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = " File Size"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Column7
        '
        Me.Column7.BackColor = System.Drawing.Color.White
        Me.Column7.Controls.Add(Me.Label7)
        Me.Column7.Location = New System.Drawing.Point(565, 0)
        Me.Column7.Name = "Column7"
        Me.Column7.Size = New System.Drawing.Size(80, 197)
        Me.Column7.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoEllipsis = True
        Me.Label7.BackColor = System.Drawing.Color.Gainsboro
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 20)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = " Status"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Divider1
        '
        Me.Divider1.BackColor = System.Drawing.Color.Maroon
        Me.Divider1.Location = New System.Drawing.Point(30, 0)
        Me.Divider1.Name = "Divider1"
        Me.Divider1.Size = New System.Drawing.Size(2, 20)
        Me.Divider1.TabIndex = 15
        '
        'Divider2
        '
        Me.Divider2.BackColor = System.Drawing.Color.Maroon
        Me.Divider2.Location = New System.Drawing.Point(145, 0)
        Me.Divider2.Name = "Divider2"
        Me.Divider2.Size = New System.Drawing.Size(2, 20)
        Me.Divider2.TabIndex = 16
        '
        'Divider3
        '
        Me.Divider3.BackColor = System.Drawing.Color.Maroon
        Me.Divider3.Location = New System.Drawing.Point(285, 0)
        Me.Divider3.Name = "Divider3"
        Me.Divider3.Size = New System.Drawing.Size(2, 20)
        Me.Divider3.TabIndex = 17
        '
        'Divider4
        '
        Me.Divider4.BackColor = System.Drawing.Color.Maroon
        Me.Divider4.Location = New System.Drawing.Point(425, 0)
        Me.Divider4.Name = "Divider4"
        Me.Divider4.Size = New System.Drawing.Size(2, 20)
        Me.Divider4.TabIndex = 18
        '
        'Divider5
        '
        Me.Divider5.BackColor = System.Drawing.Color.Maroon
        Me.Divider5.Location = New System.Drawing.Point(505, 0)
        Me.Divider5.Name = "Divider5"
        Me.Divider5.Size = New System.Drawing.Size(2, 20)
        Me.Divider5.TabIndex = 19
        '
        'Divider6
        '
        Me.Divider6.BackColor = System.Drawing.Color.Maroon
        Me.Divider6.Location = New System.Drawing.Point(565, 0)
        Me.Divider6.Name = "Divider6"
        Me.Divider6.Size = New System.Drawing.Size(2, 20)
        Me.Divider6.TabIndex = 20
        '
        'Divider7
        '
        Me.Divider7.BackColor = System.Drawing.Color.Maroon
        Me.Divider7.Location = New System.Drawing.Point(645, 0)
        Me.Divider7.Name = "Divider7"
        Me.Divider7.Size = New System.Drawing.Size(2, 20)
        Me.Divider7.TabIndex = 21
        '
        'MyLS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.Divider7)
        Me.Controls.Add(Me.Divider6)
        Me.Controls.Add(Me.Divider5)
        Me.Controls.Add(Me.Divider4)
        Me.Controls.Add(Me.Divider3)
        Me.Controls.Add(Me.Divider1)
        Me.Controls.Add(Me.Divider2)
        Me.Controls.Add(Me.Column7)
        Me.Controls.Add(Me.Column6)
        Me.Controls.Add(Me.Column5)
        Me.Controls.Add(Me.Column4)
        Me.Controls.Add(Me.Column3)
        Me.Controls.Add(Me.Column2)
        Me.Controls.Add(Me.Column1)
        Me.Name = "MyLS"
        Me.Size = New System.Drawing.Size(670, 200)
        Me.Column1.ResumeLayout(False)
        Me.Column2.ResumeLayout(False)
        Me.Column3.ResumeLayout(False)
        Me.Column4.ResumeLayout(False)
        Me.Column5.ResumeLayout(False)
        Me.Column6.ResumeLayout(False)
        Me.Column7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents Column1 As Panel
    Private WithEvents Column2 As Panel
    Private WithEvents Column3 As Panel
    Private WithEvents Column4 As Panel
    Private WithEvents Column5 As Panel
    Private WithEvents Column6 As Panel
    Private WithEvents Column7 As Panel
    Private WithEvents Divider1 As Panel
    Private WithEvents Divider2 As Panel
    Private WithEvents Label1 As MyLabel
    Private WithEvents Label2 As MyLabel
    Private WithEvents Label3 As MyLabel
    Private WithEvents Divider3 As Panel
    Private WithEvents Divider4 As Panel
    Private WithEvents Divider5 As Panel
    Private WithEvents Divider6 As Panel
    Private WithEvents Divider7 As Panel
    Private WithEvents Label4 As MyLabel
    Private WithEvents Label5 As MyLabel
    Private WithEvents Label6 As MyLabel
    Private WithEvents Label7 As MyLabel
End Class
