<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegisterInteropAssembly
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ' Clean up any resources being used.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRegisterInteropAssembly))
        Me.gbxRegisterAssembly = New System.Windows.Forms.GroupBox
        Me.btnUnregister = New System.Windows.Forms.Button
        Me.cmbDotNetVersion = New System.Windows.Forms.ComboBox
        Me.lblDotNetVersion = New System.Windows.Forms.Label
        Me.btnRegister = New System.Windows.Forms.Button
        Me.lblInteropAssembly = New System.Windows.Forms.Label
        Me.btnInteropAssembly = New System.Windows.Forms.Button
        Me.txtInteropAssembly = New System.Windows.Forms.TextBox
        Me.gbxCmd = New System.Windows.Forms.GroupBox
        Me.txtCmdOut = New System.Windows.Forms.TextBox
        Me.rad32bit = New System.Windows.Forms.RadioButton
        Me.rad64bit = New System.Windows.Forms.RadioButton
        Me.gbxRegisterAssembly.SuspendLayout()
        Me.gbxCmd.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxRegisterAssembly
        '
        Me.gbxRegisterAssembly.BackColor = System.Drawing.SystemColors.Control
        Me.gbxRegisterAssembly.Controls.Add(Me.rad64bit)
        Me.gbxRegisterAssembly.Controls.Add(Me.rad32bit)
        Me.gbxRegisterAssembly.Controls.Add(Me.btnUnregister)
        Me.gbxRegisterAssembly.Controls.Add(Me.cmbDotNetVersion)
        Me.gbxRegisterAssembly.Controls.Add(Me.lblDotNetVersion)
        Me.gbxRegisterAssembly.Controls.Add(Me.btnRegister)
        Me.gbxRegisterAssembly.Controls.Add(Me.lblInteropAssembly)
        Me.gbxRegisterAssembly.Controls.Add(Me.btnInteropAssembly)
        Me.gbxRegisterAssembly.Controls.Add(Me.txtInteropAssembly)
        Me.gbxRegisterAssembly.Location = New System.Drawing.Point(16, 8)
        Me.gbxRegisterAssembly.Name = "gbxRegisterAssembly"
        Me.gbxRegisterAssembly.Size = New System.Drawing.Size(440, 176)
        Me.gbxRegisterAssembly.TabIndex = 0
        Me.gbxRegisterAssembly.TabStop = False
        '
        'btnUnregister
        '
        Me.btnUnregister.Location = New System.Drawing.Point(32, 128)
        Me.btnUnregister.Name = "btnUnregister"
        Me.btnUnregister.Size = New System.Drawing.Size(160, 32)
        Me.btnUnregister.TabIndex = 8
        Me.btnUnregister.Text = "Unregister Interop Assembly"
        '
        'cmbDotNetVersion
        '
        Me.cmbDotNetVersion.Location = New System.Drawing.Point(160, 24)
        Me.cmbDotNetVersion.Name = "cmbDotNetVersion"
        Me.cmbDotNetVersion.Size = New System.Drawing.Size(96, 21)
        Me.cmbDotNetVersion.TabIndex = 7
        '
        'lblDotNetVersion
        '
        Me.lblDotNetVersion.Location = New System.Drawing.Point(40, 24)
        Me.lblDotNetVersion.Name = "lblDotNetVersion"
        Me.lblDotNetVersion.Size = New System.Drawing.Size(120, 24)
        Me.lblDotNetVersion.TabIndex = 6
        Me.lblDotNetVersion.Text = "Microsoft .NET Version"
        '
        'btnRegister
        '
        Me.btnRegister.Location = New System.Drawing.Point(240, 128)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(168, 32)
        Me.btnRegister.TabIndex = 5
        Me.btnRegister.Text = "Register Interop Assembly"
        '
        'lblInteropAssembly
        '
        Me.lblInteropAssembly.Location = New System.Drawing.Point(16, 80)
        Me.lblInteropAssembly.Name = "lblInteropAssembly"
        Me.lblInteropAssembly.Size = New System.Drawing.Size(96, 24)
        Me.lblInteropAssembly.TabIndex = 4
        Me.lblInteropAssembly.Text = "Interop Assembly"
        '
        'btnInteropAssembly
        '
        Me.btnInteropAssembly.Location = New System.Drawing.Point(352, 80)
        Me.btnInteropAssembly.Name = "btnInteropAssembly"
        Me.btnInteropAssembly.Size = New System.Drawing.Size(72, 24)
        Me.btnInteropAssembly.TabIndex = 3
        Me.btnInteropAssembly.Text = "Browse..."
        '
        'txtInteropAssembly
        '
        Me.txtInteropAssembly.Location = New System.Drawing.Point(120, 80)
        Me.txtInteropAssembly.Name = "txtInteropAssembly"
        Me.txtInteropAssembly.Size = New System.Drawing.Size(216, 20)
        Me.txtInteropAssembly.TabIndex = 1
        Me.txtInteropAssembly.Text = ""
        '
        'gbxCmd
        '
        Me.gbxCmd.Controls.Add(Me.txtCmdOut)
        Me.gbxCmd.Location = New System.Drawing.Point(16, 192)
        Me.gbxCmd.Name = "gbxCmd"
        Me.gbxCmd.Size = New System.Drawing.Size(440, 184)
        Me.gbxCmd.TabIndex = 1
        Me.gbxCmd.TabStop = False
        '
        'txtCmdOut
        '
        Me.txtCmdOut.BackColor = System.Drawing.Color.Black
        Me.txtCmdOut.ForeColor = System.Drawing.Color.White
        Me.txtCmdOut.Location = New System.Drawing.Point(16, 24)
        Me.txtCmdOut.Multiline = True
        Me.txtCmdOut.Name = "txtCmdOut"
        Me.txtCmdOut.ReadOnly = True
        Me.txtCmdOut.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCmdOut.Size = New System.Drawing.Size(408, 144)
        Me.txtCmdOut.TabIndex = 0
        Me.txtCmdOut.Text = ""
        '
        'rad32bit
        '
        Me.rad32bit.Location = New System.Drawing.Point(304, 24)
        Me.rad32bit.Name = "rad32bit"
        Me.rad32bit.Size = New System.Drawing.Size(104, 16)
        Me.rad32bit.TabIndex = 9
        Me.rad32bit.Text = "32-Bit"
        '
        'rad64bit
        '
        Me.rad64bit.Location = New System.Drawing.Point(304, 48)
        Me.rad64bit.Name = "rad64bit"
        Me.rad64bit.Size = New System.Drawing.Size(104, 16)
        Me.rad64bit.TabIndex = 10
        Me.rad64bit.Text = "64-Bit"
        '
        'frmRegisterInteropAssembly
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(472, 384)
        Me.Controls.Add(Me.gbxCmd)
        Me.Controls.Add(Me.gbxRegisterAssembly)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRegisterInteropAssembly"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contoso Assembly Registration Tool"
        Me.gbxRegisterAssembly.ResumeLayout(False)
        Me.gbxCmd.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gbxRegisterAssembly As System.Windows.Forms.GroupBox
    Friend WithEvents txtInteropAssembly As System.Windows.Forms.TextBox
    Friend WithEvents btnInteropAssembly As System.Windows.Forms.Button
    Friend WithEvents lblInteropAssembly As System.Windows.Forms.Label
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents lblDotNetVersion As System.Windows.Forms.Label
    Friend WithEvents cmbDotNetVersion As System.Windows.Forms.ComboBox
    Friend WithEvents gbxCmd As System.Windows.Forms.GroupBox
    Friend WithEvents txtCmdOut As System.Windows.Forms.TextBox
    Friend WithEvents btnUnregister As System.Windows.Forms.Button
    Friend WithEvents rad32bit As System.Windows.Forms.RadioButton
    Friend WithEvents rad64bit As System.Windows.Forms.RadioButton

#End Region

End Class
