<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParamForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.BtnReadPWMx = New System.Windows.Forms.Button()
        Me.TxtPWMx = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.BtnReadPWMD = New System.Windows.Forms.Button()
        Me.TxtPWM_D20 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtPWM_D4 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.BtnReadBCparam = New System.Windows.Forms.Button()
        Me.TxtBCoffset = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtBCscale = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnReadZeroADC = New System.Windows.Forms.Button()
        Me.BtnReadScale = New System.Windows.Forms.Button()
        Me.TxtZeroADC = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtScale = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.BtnReadPWMx)
        Me.GroupBox4.Controls.Add(Me.TxtPWMx)
        Me.GroupBox4.Location = New System.Drawing.Point(241, 114)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(210, 70)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "占空比"
        '
        'BtnReadPWMx
        '
        Me.BtnReadPWMx.Location = New System.Drawing.Point(144, 25)
        Me.BtnReadPWMx.Name = "BtnReadPWMx"
        Me.BtnReadPWMx.Size = New System.Drawing.Size(53, 28)
        Me.BtnReadPWMx.TabIndex = 1
        Me.BtnReadPWMx.Text = "读 取"
        Me.BtnReadPWMx.UseVisualStyleBackColor = True
        '
        'TxtPWMx
        '
        Me.TxtPWMx.Location = New System.Drawing.Point(26, 30)
        Me.TxtPWMx.Name = "TxtPWMx"
        Me.TxtPWMx.Size = New System.Drawing.Size(85, 21)
        Me.TxtPWMx.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BtnReadPWMD)
        Me.GroupBox3.Controls.Add(Me.TxtPWM_D20)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.TxtPWM_D4)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 106)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(217, 79)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "输出参数"
        '
        'BtnReadPWMD
        '
        Me.BtnReadPWMD.Location = New System.Drawing.Point(152, 24)
        Me.BtnReadPWMD.Name = "BtnReadPWMD"
        Me.BtnReadPWMD.Size = New System.Drawing.Size(51, 37)
        Me.BtnReadPWMD.TabIndex = 16
        Me.BtnReadPWMD.Text = "读 取"
        Me.BtnReadPWMD.UseVisualStyleBackColor = True
        '
        'TxtPWM_D20
        '
        Me.TxtPWM_D20.Location = New System.Drawing.Point(65, 50)
        Me.TxtPWM_D20.Name = "TxtPWM_D20"
        Me.TxtPWM_D20.Size = New System.Drawing.Size(70, 21)
        Me.TxtPWM_D20.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "20mA："
        '
        'TxtPWM_D4
        '
        Me.TxtPWM_D4.Location = New System.Drawing.Point(65, 15)
        Me.TxtPWM_D4.Name = "TxtPWM_D4"
        Me.TxtPWM_D4.Size = New System.Drawing.Size(70, 21)
        Me.TxtPWM_D4.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 12)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "4mA："
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.BtnReadBCparam)
        Me.GroupBox2.Controls.Add(Me.TxtBCoffset)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.TxtBCscale)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(235, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(217, 87)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "补偿通道参数"
        '
        'BtnReadBCparam
        '
        Me.BtnReadBCparam.Location = New System.Drawing.Point(152, 28)
        Me.BtnReadBCparam.Name = "BtnReadBCparam"
        Me.BtnReadBCparam.Size = New System.Drawing.Size(51, 37)
        Me.BtnReadBCparam.TabIndex = 12
        Me.BtnReadBCparam.Text = "读 取"
        Me.BtnReadBCparam.UseVisualStyleBackColor = True
        '
        'TxtBCoffset
        '
        Me.TxtBCoffset.Location = New System.Drawing.Point(65, 55)
        Me.TxtBCoffset.Name = "TxtBCoffset"
        Me.TxtBCoffset.Size = New System.Drawing.Size(70, 21)
        Me.TxtBCoffset.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "偏移系数："
        '
        'TxtBCscale
        '
        Me.TxtBCscale.Location = New System.Drawing.Point(65, 20)
        Me.TxtBCscale.Name = "TxtBCscale"
        Me.TxtBCscale.Size = New System.Drawing.Size(70, 21)
        Me.TxtBCscale.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "变换因子："
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BtnReadZeroADC)
        Me.GroupBox1.Controls.Add(Me.BtnReadScale)
        Me.GroupBox1.Controls.Add(Me.TxtZeroADC)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TxtScale)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(217, 88)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "主通道参数"
        '
        'BtnReadZeroADC
        '
        Me.BtnReadZeroADC.Location = New System.Drawing.Point(152, 52)
        Me.BtnReadZeroADC.Name = "BtnReadZeroADC"
        Me.BtnReadZeroADC.Size = New System.Drawing.Size(51, 20)
        Me.BtnReadZeroADC.TabIndex = 9
        Me.BtnReadZeroADC.Text = "读 取"
        Me.BtnReadZeroADC.UseVisualStyleBackColor = True
        '
        'BtnReadScale
        '
        Me.BtnReadScale.Location = New System.Drawing.Point(152, 18)
        Me.BtnReadScale.Name = "BtnReadScale"
        Me.BtnReadScale.Size = New System.Drawing.Size(51, 20)
        Me.BtnReadScale.TabIndex = 8
        Me.BtnReadScale.Text = "读 取"
        Me.BtnReadScale.UseVisualStyleBackColor = True
        '
        'TxtZeroADC
        '
        Me.TxtZeroADC.Location = New System.Drawing.Point(65, 52)
        Me.TxtZeroADC.Name = "TxtZeroADC"
        Me.TxtZeroADC.Size = New System.Drawing.Size(70, 21)
        Me.TxtZeroADC.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "0点ADC值："
        '
        'TxtScale
        '
        Me.TxtScale.Location = New System.Drawing.Point(65, 17)
        Me.TxtScale.Name = "TxtScale"
        Me.TxtScale.Size = New System.Drawing.Size(70, 21)
        Me.TxtScale.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "变换因子："
        '
        'ParamForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(456, 188)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ParamForm"
        Me.Text = "查看参数"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnReadPWMx As System.Windows.Forms.Button
    Friend WithEvents TxtPWMx As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnReadPWMD As System.Windows.Forms.Button
    Friend WithEvents TxtPWM_D20 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtPWM_D4 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnReadBCparam As System.Windows.Forms.Button
    Friend WithEvents TxtBCoffset As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtBCscale As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnReadZeroADC As System.Windows.Forms.Button
    Friend WithEvents BtnReadScale As System.Windows.Forms.Button
    Friend WithEvents TxtZeroADC As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtScale As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
