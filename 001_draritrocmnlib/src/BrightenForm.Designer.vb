<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BrightenForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pbxBefore = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbxAfter = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tkbBright = New System.Windows.Forms.TrackBar()
        Me.tkbContrast = New System.Windows.Forms.TrackBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudBright = New System.Windows.Forms.NumericUpDown()
        Me.nudContrast = New System.Windows.Forms.NumericUpDown()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        CType(Me.pbxBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbBright, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tkbContrast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBright, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudContrast, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbxBefore
        '
        Me.pbxBefore.BackColor = System.Drawing.Color.Black
        Me.pbxBefore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxBefore.Location = New System.Drawing.Point(16, 30)
        Me.pbxBefore.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pbxBefore.Name = "pbxBefore"
        Me.pbxBefore.Size = New System.Drawing.Size(306, 202)
        Me.pbxBefore.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxBefore.TabIndex = 0
        Me.pbxBefore.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "適用前"
        '
        'pbxAfter
        '
        Me.pbxAfter.BackColor = System.Drawing.Color.Black
        Me.pbxAfter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxAfter.Location = New System.Drawing.Point(393, 30)
        Me.pbxAfter.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pbxAfter.Name = "pbxAfter"
        Me.pbxAfter.Size = New System.Drawing.Size(308, 202)
        Me.pbxAfter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxAfter.TabIndex = 0
        Me.pbxAfter.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(388, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "適用後"
        '
        'tkbBright
        '
        Me.tkbBright.LargeChange = 10
        Me.tkbBright.Location = New System.Drawing.Point(83, 254)
        Me.tkbBright.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tkbBright.Maximum = 255
        Me.tkbBright.Minimum = -255
        Me.tkbBright.Name = "tkbBright"
        Me.tkbBright.Size = New System.Drawing.Size(546, 45)
        Me.tkbBright.TabIndex = 3
        Me.tkbBright.TickFrequency = 15
        '
        'tkbContrast
        '
        Me.tkbContrast.LargeChange = 10
        Me.tkbContrast.Location = New System.Drawing.Point(83, 318)
        Me.tkbContrast.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tkbContrast.Maximum = 255
        Me.tkbContrast.Minimum = -255
        Me.tkbContrast.Name = "tkbContrast"
        Me.tkbContrast.Size = New System.Drawing.Size(546, 45)
        Me.tkbContrast.TabIndex = 3
        Me.tkbContrast.TickFrequency = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(44, 254)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "明るさ"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(23, 318)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 15)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "コントラスト"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudBright
        '
        Me.nudBright.Location = New System.Drawing.Point(636, 259)
        Me.nudBright.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.nudBright.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudBright.Minimum = New Decimal(New Integer() {255, 0, 0, -2147483648})
        Me.nudBright.Name = "nudBright"
        Me.nudBright.Size = New System.Drawing.Size(55, 23)
        Me.nudBright.TabIndex = 4
        '
        'nudContrast
        '
        Me.nudContrast.Location = New System.Drawing.Point(636, 322)
        Me.nudContrast.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.nudContrast.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudContrast.Minimum = New Decimal(New Integer() {255, 0, 0, -2147483648})
        Me.nudContrast.Name = "nudContrast"
        Me.nudContrast.Size = New System.Drawing.Size(55, 23)
        Me.nudContrast.TabIndex = 4
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button2.Location = New System.Drawing.Point(512, 374)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 34)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "OK"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(280, 374)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(157, 34)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "初期状態に戻す"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button3.Location = New System.Drawing.Point(615, 374)
        Me.Button3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(87, 34)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "キャンセル"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'BrightenForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(714, 421)
        Me.Controls.Add(Me.nudContrast)
        Me.Controls.Add(Me.nudBright)
        Me.Controls.Add(Me.tkbContrast)
        Me.Controls.Add(Me.tkbBright)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbxAfter)
        Me.Controls.Add(Me.pbxBefore)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "BrightenForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "明るさ・コントラスト"
        CType(Me.pbxBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbBright, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tkbContrast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBright, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudContrast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbxBefore As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbxAfter As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tkbBright As System.Windows.Forms.TrackBar
    Friend WithEvents tkbContrast As System.Windows.Forms.TrackBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudBright As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudContrast As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button

End Class
