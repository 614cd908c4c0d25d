<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmERcomms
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPortName = New System.Windows.Forms.Label()
        Me.txtPortName = New System.Windows.Forms.TextBox()
        Me.lblBaudRate = New System.Windows.Forms.Label()
        Me.txtBaudRate = New System.Windows.Forms.TextBox()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.lblData = New System.Windows.Forms.Label()
        Me.txtData = New System.Windows.Forms.TextBox()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.btnReceive = New System.Windows.Forms.Button()
        Me.btnWaitACK = New System.Windows.Forms.Button()
        Me.btnSendACK = New System.Windows.Forms.Button()
        Me.btnSendNAK = New System.Windows.Forms.Button()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblPortName
        '
        Me.lblPortName.AutoSize = True
        Me.lblPortName.Location = New System.Drawing.Point(12, 15)
        Me.lblPortName.Name = "lblPortName"
        Me.lblPortName.Size = New System.Drawing.Size(60, 13)
        Me.lblPortName.TabIndex = 0
        Me.lblPortName.Text = "Port name:"
        '
        'txtPortName
        '
        Me.txtPortName.Location = New System.Drawing.Point(90, 12)
        Me.txtPortName.Name = "txtPortName"
        Me.txtPortName.Size = New System.Drawing.Size(140, 20)
        Me.txtPortName.TabIndex = 1
        '
        'lblBaudRate
        '
        Me.lblBaudRate.AutoSize = True
        Me.lblBaudRate.Location = New System.Drawing.Point(12, 41)
        Me.lblBaudRate.Name = "lblBaudRate"
        Me.lblBaudRate.Size = New System.Drawing.Size(60, 13)
        Me.lblBaudRate.TabIndex = 2
        Me.lblBaudRate.Text = "Baud rate:"
        '
        'txtBaudRate
        '
        Me.txtBaudRate.Location = New System.Drawing.Point(90, 38)
        Me.txtBaudRate.Name = "txtBaudRate"
        Me.txtBaudRate.Size = New System.Drawing.Size(80, 20)
        Me.txtBaudRate.TabIndex = 3
        Me.txtBaudRate.Text = "9600"
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(240, 10)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(80, 23)
        Me.btnOpen.TabIndex = 4
        Me.btnOpen.Text = "Open"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.Location = New System.Drawing.Point(12, 67)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(70, 13)
        Me.lblData.TabIndex = 5
        Me.lblData.Text = "Data (hex):"
        '
        'txtData
        '
        Me.txtData.Location = New System.Drawing.Point(90, 64)
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(290, 20)
        Me.txtData.TabIndex = 6
        '
        'btnSend
        '
        Me.btnSend.Location = New System.Drawing.Point(390, 62)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(80, 23)
        Me.btnSend.TabIndex = 7
        Me.btnSend.Text = "Send"
        Me.btnSend.UseVisualStyleBackColor = True
        '
        'btnReceive
        '
        Me.btnReceive.Location = New System.Drawing.Point(12, 92)
        Me.btnReceive.Name = "btnReceive"
        Me.btnReceive.Size = New System.Drawing.Size(80, 23)
        Me.btnReceive.TabIndex = 8
        Me.btnReceive.Text = "Receive"
        Me.btnReceive.UseVisualStyleBackColor = True
        '
        'btnWaitACK
        '
        Me.btnWaitACK.Location = New System.Drawing.Point(98, 92)
        Me.btnWaitACK.Name = "btnWaitACK"
        Me.btnWaitACK.Size = New System.Drawing.Size(80, 23)
        Me.btnWaitACK.TabIndex = 9
        Me.btnWaitACK.Text = "Wait ACK"
        Me.btnWaitACK.UseVisualStyleBackColor = True
        '
        'btnSendACK
        '
        Me.btnSendACK.Location = New System.Drawing.Point(184, 92)
        Me.btnSendACK.Name = "btnSendACK"
        Me.btnSendACK.Size = New System.Drawing.Size(80, 23)
        Me.btnSendACK.TabIndex = 10
        Me.btnSendACK.Text = "Send ACK"
        Me.btnSendACK.UseVisualStyleBackColor = True
        '
        'btnSendNAK
        '
        Me.btnSendNAK.Location = New System.Drawing.Point(270, 92)
        Me.btnSendNAK.Name = "btnSendNAK"
        Me.btnSendNAK.Size = New System.Drawing.Size(80, 23)
        Me.btnSendNAK.TabIndex = 11
        Me.btnSendNAK.Text = "Send NAK"
        Me.btnSendNAK.UseVisualStyleBackColor = True
        '
        'txtLog
        '
        Me.txtLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLog.Multiline = True
        Me.txtLog.ReadOnly = True
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLog.Location = New System.Drawing.Point(12, 124)
        Me.txtLog.Name = "txtLog"
        Me.txtLog.Size = New System.Drawing.Size(458, 224)
        Me.txtLog.TabIndex = 12
        '
        'frmERcomms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 360)
        Me.Controls.Add(Me.lblPortName)
        Me.Controls.Add(Me.txtPortName)
        Me.Controls.Add(Me.lblBaudRate)
        Me.Controls.Add(Me.txtBaudRate)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.btnSend)
        Me.Controls.Add(Me.btnReceive)
        Me.Controls.Add(Me.btnWaitACK)
        Me.Controls.Add(Me.btnSendACK)
        Me.Controls.Add(Me.btnSendNAK)
        Me.Controls.Add(Me.txtLog)
        Me.Name = "frmERcomms"
        Me.Text = "ERcomms"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblPortName As System.Windows.Forms.Label
    Friend WithEvents txtPortName As System.Windows.Forms.TextBox
    Friend WithEvents lblBaudRate As System.Windows.Forms.Label
    Friend WithEvents txtBaudRate As System.Windows.Forms.TextBox
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents btnReceive As System.Windows.Forms.Button
    Friend WithEvents btnWaitACK As System.Windows.Forms.Button
    Friend WithEvents btnSendACK As System.Windows.Forms.Button
    Friend WithEvents btnSendNAK As System.Windows.Forms.Button
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
End Class
