<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class chatPDF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(chatPDF))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.sendBtn = New System.Windows.Forms.Button()
        Me.promptTxt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.deleteBtn = New System.Windows.Forms.Button()
        Me.uploadBtn = New System.Windows.Forms.Button()
        Me.summarizeBtn = New System.Windows.Forms.Button()
        Me.browseBtn = New System.Windows.Forms.Button()
        Me.apikeyTxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chatTxt = New System.Windows.Forms.TextBox()
        Me.exportBtn = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.exportBtn)
        Me.GroupBox1.Controls.Add(Me.sendBtn)
        Me.GroupBox1.Controls.Add(Me.promptTxt)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.deleteBtn)
        Me.GroupBox1.Controls.Add(Me.uploadBtn)
        Me.GroupBox1.Controls.Add(Me.summarizeBtn)
        Me.GroupBox1.Controls.Add(Me.browseBtn)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(659, 183)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Panel"
        '
        'sendBtn
        '
        Me.sendBtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.sendBtn.Font = New System.Drawing.Font("Cambria", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sendBtn.Location = New System.Drawing.Point(7, 145)
        Me.sendBtn.Name = "sendBtn"
        Me.sendBtn.Size = New System.Drawing.Size(156, 32)
        Me.sendBtn.TabIndex = 8
        Me.sendBtn.Text = "Send"
        Me.sendBtn.UseVisualStyleBackColor = True
        '
        'promptTxt
        '
        Me.promptTxt.Location = New System.Drawing.Point(6, 79)
        Me.promptTxt.Multiline = True
        Me.promptTxt.Name = "promptTxt"
        Me.promptTxt.Size = New System.Drawing.Size(643, 60)
        Me.promptTxt.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(75, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Label2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "File Path: "
        '
        'deleteBtn
        '
        Me.deleteBtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.deleteBtn.Font = New System.Drawing.Font("Cambria", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.deleteBtn.Location = New System.Drawing.Point(331, 22)
        Me.deleteBtn.Name = "deleteBtn"
        Me.deleteBtn.Size = New System.Drawing.Size(156, 32)
        Me.deleteBtn.TabIndex = 3
        Me.deleteBtn.Text = "Delete File"
        Me.deleteBtn.UseVisualStyleBackColor = True
        '
        'uploadBtn
        '
        Me.uploadBtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.uploadBtn.Font = New System.Drawing.Font("Cambria", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uploadBtn.Location = New System.Drawing.Point(169, 22)
        Me.uploadBtn.Name = "uploadBtn"
        Me.uploadBtn.Size = New System.Drawing.Size(156, 32)
        Me.uploadBtn.TabIndex = 2
        Me.uploadBtn.Text = "Upload File"
        Me.uploadBtn.UseVisualStyleBackColor = True
        '
        'summarizeBtn
        '
        Me.summarizeBtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.summarizeBtn.Font = New System.Drawing.Font("Cambria", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.summarizeBtn.Location = New System.Drawing.Point(493, 22)
        Me.summarizeBtn.Name = "summarizeBtn"
        Me.summarizeBtn.Size = New System.Drawing.Size(156, 32)
        Me.summarizeBtn.TabIndex = 1
        Me.summarizeBtn.Text = "Create Summary"
        Me.summarizeBtn.UseVisualStyleBackColor = True
        '
        'browseBtn
        '
        Me.browseBtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.browseBtn.Font = New System.Drawing.Font("Cambria", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.browseBtn.Location = New System.Drawing.Point(7, 22)
        Me.browseBtn.Name = "browseBtn"
        Me.browseBtn.Size = New System.Drawing.Size(156, 32)
        Me.browseBtn.TabIndex = 0
        Me.browseBtn.Text = "Browse File"
        Me.browseBtn.UseVisualStyleBackColor = True
        '
        'apikeyTxt
        '
        Me.apikeyTxt.Location = New System.Drawing.Point(722, 34)
        Me.apikeyTxt.Name = "apikeyTxt"
        Me.apikeyTxt.Size = New System.Drawing.Size(284, 23)
        Me.apikeyTxt.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(719, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "API Key: "
        '
        'chatTxt
        '
        Me.chatTxt.Font = New System.Drawing.Font("Cambria", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chatTxt.Location = New System.Drawing.Point(19, 219)
        Me.chatTxt.Multiline = True
        Me.chatTxt.Name = "chatTxt"
        Me.chatTxt.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.chatTxt.Size = New System.Drawing.Size(987, 440)
        Me.chatTxt.TabIndex = 8
        '
        'exportBtn
        '
        Me.exportBtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.exportBtn.Font = New System.Drawing.Font("Cambria", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.exportBtn.Location = New System.Drawing.Point(493, 145)
        Me.exportBtn.Name = "exportBtn"
        Me.exportBtn.Size = New System.Drawing.Size(156, 32)
        Me.exportBtn.TabIndex = 9
        Me.exportBtn.Text = "Export"
        Me.exportBtn.UseVisualStyleBackColor = True
        '
        'chatPDF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1018, 671)
        Me.Controls.Add(Me.chatTxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.apikeyTxt)
        Me.Controls.Add(Me.GroupBox1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Cambria", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "chatPDF"
        Me.Text = "ChatPDF Client"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents deleteBtn As System.Windows.Forms.Button
    Friend WithEvents uploadBtn As System.Windows.Forms.Button
    Friend WithEvents summarizeBtn As System.Windows.Forms.Button
    Friend WithEvents browseBtn As System.Windows.Forms.Button
    Friend WithEvents apikeyTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents sendBtn As System.Windows.Forms.Button
    Friend WithEvents promptTxt As System.Windows.Forms.TextBox
    Friend WithEvents chatTxt As System.Windows.Forms.TextBox
    Friend WithEvents exportBtn As System.Windows.Forms.Button

End Class
