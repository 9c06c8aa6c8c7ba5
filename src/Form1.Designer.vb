<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.txtcompany = New System.Windows.Forms.TextBox()
        Me.CmdPatch = New System.Windows.Forms.Button()
        Me.txtedinumber = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.textX2Extreme = New System.Windows.Forms.TextBox()
        Me.btnX2 = New System.Windows.Forms.Button()
        Me.btnPIB = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.textPIB = New System.Windows.Forms.TextBox()
        Me.btnPEB = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.textPEB = New System.Windows.Forms.TextBox()
        Me.btnManifes = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.textManifes = New System.Windows.Forms.TextBox()
        Me.btnBC23 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.textBC23 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.SuspendLayout()
        '
        'txtcompany
        '
        Me.txtcompany.Location = New System.Drawing.Point(114, 106)
        Me.txtcompany.Name = "txtcompany"
        Me.txtcompany.Size = New System.Drawing.Size(198, 20)
        Me.txtcompany.TabIndex = 5
        '
        'CmdPatch
        '
        Me.CmdPatch.Location = New System.Drawing.Point(26, 310)
        Me.CmdPatch.Name = "CmdPatch"
        Me.CmdPatch.Size = New System.Drawing.Size(354, 43)
        Me.CmdPatch.TabIndex = 4
        Me.CmdPatch.Text = "Patch"
        Me.CmdPatch.UseVisualStyleBackColor = True
        '
        'txtedinumber
        '
        Me.txtedinumber.Location = New System.Drawing.Point(115, 80)
        Me.txtedinumber.Name = "txtedinumber"
        Me.txtedinumber.Size = New System.Drawing.Size(198, 20)
        Me.txtedinumber.TabIndex = 3
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(116, 52)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(197, 21)
        Me.ComboBox1.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Pastikan Anda sudah membaca petunjuk"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(301, 18)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(24, 16)
        Me.LinkLabel1.TabIndex = 8
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Ini"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(56, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Aplikasi"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "EDI Number"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 109)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Nama Perusahaan"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(319, 85)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(11, 13)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "*"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 154)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(130, 13)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Lokasi Folder X2/eXtreme"
        '
        'textX2Extreme
        '
        Me.textX2Extreme.Location = New System.Drawing.Point(145, 151)
        Me.textX2Extreme.Name = "textX2Extreme"
        Me.textX2Extreme.Size = New System.Drawing.Size(167, 20)
        Me.textX2Extreme.TabIndex = 25
        '
        'btnX2
        '
        Me.btnX2.Location = New System.Drawing.Point(322, 151)
        Me.btnX2.Name = "btnX2"
        Me.btnX2.Size = New System.Drawing.Size(43, 23)
        Me.btnX2.TabIndex = 28
        Me.btnX2.Text = "...."
        Me.btnX2.UseVisualStyleBackColor = True
        '
        'btnPIB
        '
        Me.btnPIB.Location = New System.Drawing.Point(321, 194)
        Me.btnPIB.Name = "btnPIB"
        Me.btnPIB.Size = New System.Drawing.Size(43, 23)
        Me.btnPIB.TabIndex = 31
        Me.btnPIB.Text = "...."
        Me.btnPIB.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 197)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Folder Modul PIB"
        '
        'textPIB
        '
        Me.textPIB.Location = New System.Drawing.Point(139, 194)
        Me.textPIB.Name = "textPIB"
        Me.textPIB.Size = New System.Drawing.Size(173, 20)
        Me.textPIB.TabIndex = 29
        '
        'btnPEB
        '
        Me.btnPEB.Location = New System.Drawing.Point(321, 218)
        Me.btnPEB.Name = "btnPEB"
        Me.btnPEB.Size = New System.Drawing.Size(43, 23)
        Me.btnPEB.TabIndex = 34
        Me.btnPEB.Text = "...."
        Me.btnPEB.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 221)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 13)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "Folder Modul PEB"
        '
        'textPEB
        '
        Me.textPEB.Location = New System.Drawing.Point(139, 218)
        Me.textPEB.Name = "textPEB"
        Me.textPEB.Size = New System.Drawing.Size(173, 20)
        Me.textPEB.TabIndex = 32
        '
        'btnManifes
        '
        Me.btnManifes.Location = New System.Drawing.Point(321, 242)
        Me.btnManifes.Name = "btnManifes"
        Me.btnManifes.Size = New System.Drawing.Size(43, 23)
        Me.btnManifes.TabIndex = 37
        Me.btnManifes.Text = "...."
        Me.btnManifes.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 245)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(108, 13)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "Folder Modul Manifes"
        '
        'textManifes
        '
        Me.textManifes.Location = New System.Drawing.Point(139, 242)
        Me.textManifes.Name = "textManifes"
        Me.textManifes.Size = New System.Drawing.Size(173, 20)
        Me.textManifes.TabIndex = 35
        '
        'btnBC23
        '
        Me.btnBC23.Location = New System.Drawing.Point(321, 266)
        Me.btnBC23.Name = "btnBC23"
        Me.btnBC23.Size = New System.Drawing.Size(43, 23)
        Me.btnBC23.TabIndex = 40
        Me.btnBC23.Text = "...."
        Me.btnBC23.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(24, 269)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(97, 13)
        Me.Label10.TabIndex = 39
        Me.Label10.Text = "Folder Modul BC23"
        '
        'textBC23
        '
        Me.textBC23.Location = New System.Drawing.Point(139, 266)
        Me.textBC23.Name = "textBC23"
        Me.textBC23.Size = New System.Drawing.Size(173, 20)
        Me.textBC23.TabIndex = 38
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(10, 38)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(370, 100)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(10, 173)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(370, 129)
        Me.GroupBox2.TabIndex = 42
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Modul"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(404, 370)
        Me.Controls.Add(Me.btnBC23)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.textBC23)
        Me.Controls.Add(Me.btnManifes)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.textManifes)
        Me.Controls.Add(Me.btnPEB)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.textPEB)
        Me.Controls.Add(Me.btnPIB)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.textPIB)
        Me.Controls.Add(Me.btnX2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.textX2Extreme)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.txtcompany)
        Me.Controls.Add(Me.CmdPatch)
        Me.Controls.Add(Me.txtedinumber)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Patch Trading Partner dan Relasionship v 1.6"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtcompany As System.Windows.Forms.TextBox
    Friend WithEvents CmdPatch As System.Windows.Forms.Button
    Friend WithEvents txtedinumber As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents textX2Extreme As System.Windows.Forms.TextBox
    Friend WithEvents btnX2 As System.Windows.Forms.Button
    Friend WithEvents btnPIB As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents textPIB As System.Windows.Forms.TextBox
    Friend WithEvents btnPEB As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents textPEB As System.Windows.Forms.TextBox
    Friend WithEvents btnManifes As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents textManifes As System.Windows.Forms.TextBox
    Friend WithEvents btnBC23 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents textBC23 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox

End Class
