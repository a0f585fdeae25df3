<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRdata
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
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.lblRname = New System.Windows.Forms.Label()
        Me.lblRName1 = New System.Windows.Forms.Label()
        Me.lbRData = New System.Windows.Forms.TableLayoutPanel()
        Me.MolecularWeightLabel = New System.Windows.Forms.Label()
        Me.lblTtrip = New System.Windows.Forms.Label()
        Me.BoilingTemperatureValueLabel = New System.Windows.Forms.Label()
        Me.lblsTtrip = New System.Windows.Forms.Label()
        Me.BoilingTemperatureLabel = New System.Windows.Forms.Label()
        Me.CriticalPressureLabel = New System.Windows.Forms.Label()
        Me.CriticalTemperatureLabel = New System.Windows.Forms.Label()
        Me.CriticalDensityValueLabel = New System.Windows.Forms.Label()
        Me.CriticalPressureValueLabel = New System.Windows.Forms.Label()
        Me.CriticalTemperatureValueLabel = New System.Windows.Forms.Label()
        Me.MolecularWeightValueLabel = New System.Windows.Forms.Label()
        Me.CriticalDensityLabel = New System.Windows.Forms.Label()
        Me.lblSEdata = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSEdata1 = New System.Windows.Forms.Label()
        Me.lblrefer = New System.Windows.Forms.Label()
        Me.txtReferx = New System.Windows.Forms.TextBox()
        Me.lbRData.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(551, 480)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'lblRname
        '
        Me.lblRname.AutoSize = True
        Me.lblRname.ForeColor = System.Drawing.Color.Blue
        Me.lblRname.Location = New System.Drawing.Point(20, 16)
        Me.lblRname.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRname.Name = "lblRname"
        Me.lblRname.Size = New System.Drawing.Size(67, 15)
        Me.lblRname.TabIndex = 1
        Me.lblRname.Text = "◆冷媒名称"
        '
        'lblRName1
        '
        Me.lblRName1.AutoSize = True
        Me.lblRName1.Location = New System.Drawing.Point(34, 45)
        Me.lblRName1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRName1.Name = "lblRName1"
        Me.lblRName1.Size = New System.Drawing.Size(98, 15)
        Me.lblRName1.TabIndex = 2
        Me.lblRName1.Text = "冷媒番号：R32　"
        '
        'lbRData
        '
        Me.lbRData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbRData.ColumnCount = 6
        Me.lbRData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.lbRData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.821293!))
        Me.lbRData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.20152!))
        Me.lbRData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.948616!))
        Me.lbRData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.972332!))
        Me.lbRData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 21.73913!))
        Me.lbRData.Controls.Add(Me.MolecularWeightLabel, 0, 0)
        Me.lbRData.Controls.Add(Me.lblTtrip, 5, 1)
        Me.lbRData.Controls.Add(Me.BoilingTemperatureValueLabel, 4, 1)
        Me.lbRData.Controls.Add(Me.lblsTtrip, 5, 0)
        Me.lbRData.Controls.Add(Me.BoilingTemperatureLabel, 4, 0)
        Me.lbRData.Controls.Add(Me.CriticalPressureLabel, 2, 0)
        Me.lbRData.Controls.Add(Me.CriticalTemperatureLabel, 1, 0)
        Me.lbRData.Controls.Add(Me.CriticalDensityValueLabel, 3, 1)
        Me.lbRData.Controls.Add(Me.CriticalPressureValueLabel, 2, 1)
        Me.lbRData.Controls.Add(Me.CriticalTemperatureValueLabel, 1, 1)
        Me.lbRData.Controls.Add(Me.MolecularWeightValueLabel, 0, 1)
        Me.lbRData.Controls.Add(Me.CriticalDensityLabel, 3, 0)
        Me.lbRData.Location = New System.Drawing.Point(20, 152)
        Me.lbRData.Margin = New System.Windows.Forms.Padding(0)
        Me.lbRData.Name = "lbRData"
        Me.lbRData.RowCount = 2
        Me.lbRData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.lbRData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.lbRData.Size = New System.Drawing.Size(612, 48)
        Me.lbRData.TabIndex = 3
        '
        'MolecularWeightLabel
        '
        Me.MolecularWeightLabel.AutoSize = True
        Me.MolecularWeightLabel.Location = New System.Drawing.Point(4, 0)
        Me.MolecularWeightLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.MolecularWeightLabel.Name = "MolecularWeightLabel"
        Me.MolecularWeightLabel.Size = New System.Drawing.Size(41, 15)
        Me.MolecularWeightLabel.TabIndex = 15
        Me.MolecularWeightLabel.Text = "Label1"
        '
        'lblTtrip
        '
        Me.lblTtrip.AutoSize = True
        Me.lblTtrip.Location = New System.Drawing.Point(500, 24)
        Me.lblTtrip.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTtrip.Name = "lblTtrip"
        Me.lblTtrip.Size = New System.Drawing.Size(41, 15)
        Me.lblTtrip.TabIndex = 14
        Me.lblTtrip.Text = "Label1"
        '
        'BoilingTemperatureValueLabel
        '
        Me.BoilingTemperatureValueLabel.AutoSize = True
        Me.BoilingTemperatureValueLabel.Location = New System.Drawing.Point(400, 24)
        Me.BoilingTemperatureValueLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.BoilingTemperatureValueLabel.Name = "BoilingTemperatureValueLabel"
        Me.BoilingTemperatureValueLabel.Size = New System.Drawing.Size(41, 15)
        Me.BoilingTemperatureValueLabel.TabIndex = 14
        Me.BoilingTemperatureValueLabel.Text = "Label1"
        '
        'lblsTtrip
        '
        Me.lblsTtrip.AutoSize = True
        Me.lblsTtrip.Location = New System.Drawing.Point(500, 0)
        Me.lblsTtrip.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsTtrip.Name = "lblsTtrip"
        Me.lblsTtrip.Size = New System.Drawing.Size(41, 15)
        Me.lblsTtrip.TabIndex = 13
        Me.lblsTtrip.Text = "Label1"
        '
        'BoilingTemperatureLabel
        '
        Me.BoilingTemperatureLabel.AutoSize = True
        Me.BoilingTemperatureLabel.Location = New System.Drawing.Point(400, 0)
        Me.BoilingTemperatureLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.BoilingTemperatureLabel.Name = "BoilingTemperatureLabel"
        Me.BoilingTemperatureLabel.Size = New System.Drawing.Size(41, 15)
        Me.BoilingTemperatureLabel.TabIndex = 13
        Me.BoilingTemperatureLabel.Text = "Label1"
        '
        'CriticalPressureLabel
        '
        Me.CriticalPressureLabel.AutoSize = True
        Me.CriticalPressureLabel.Location = New System.Drawing.Point(189, 0)
        Me.CriticalPressureLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CriticalPressureLabel.Name = "CriticalPressureLabel"
        Me.CriticalPressureLabel.Size = New System.Drawing.Size(41, 15)
        Me.CriticalPressureLabel.TabIndex = 9
        Me.CriticalPressureLabel.Text = "Label1"
        '
        'CriticalTemperatureLabel
        '
        Me.CriticalTemperatureLabel.AutoSize = True
        Me.CriticalTemperatureLabel.Location = New System.Drawing.Point(90, 0)
        Me.CriticalTemperatureLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CriticalTemperatureLabel.Name = "CriticalTemperatureLabel"
        Me.CriticalTemperatureLabel.Size = New System.Drawing.Size(41, 15)
        Me.CriticalTemperatureLabel.TabIndex = 7
        Me.CriticalTemperatureLabel.Text = "Label1"
        '
        'CriticalDensityValueLabel
        '
        Me.CriticalDensityValueLabel.AutoSize = True
        Me.CriticalDensityValueLabel.Location = New System.Drawing.Point(290, 24)
        Me.CriticalDensityValueLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CriticalDensityValueLabel.Name = "CriticalDensityValueLabel"
        Me.CriticalDensityValueLabel.Size = New System.Drawing.Size(41, 15)
        Me.CriticalDensityValueLabel.TabIndex = 11
        Me.CriticalDensityValueLabel.Text = "Label1"
        '
        'CriticalPressureValueLabel
        '
        Me.CriticalPressureValueLabel.AutoSize = True
        Me.CriticalPressureValueLabel.Location = New System.Drawing.Point(189, 24)
        Me.CriticalPressureValueLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CriticalPressureValueLabel.Name = "CriticalPressureValueLabel"
        Me.CriticalPressureValueLabel.Size = New System.Drawing.Size(41, 15)
        Me.CriticalPressureValueLabel.TabIndex = 10
        Me.CriticalPressureValueLabel.Text = "Label1"
        '
        'CriticalTemperatureValueLabel
        '
        Me.CriticalTemperatureValueLabel.AutoSize = True
        Me.CriticalTemperatureValueLabel.Location = New System.Drawing.Point(90, 24)
        Me.CriticalTemperatureValueLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CriticalTemperatureValueLabel.Name = "CriticalTemperatureValueLabel"
        Me.CriticalTemperatureValueLabel.Size = New System.Drawing.Size(41, 15)
        Me.CriticalTemperatureValueLabel.TabIndex = 8
        Me.CriticalTemperatureValueLabel.Text = "Label1"
        '
        'MolecularWeightValueLabel
        '
        Me.MolecularWeightValueLabel.AutoSize = True
        Me.MolecularWeightValueLabel.Location = New System.Drawing.Point(4, 24)
        Me.MolecularWeightValueLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.MolecularWeightValueLabel.Name = "MolecularWeightValueLabel"
        Me.MolecularWeightValueLabel.Size = New System.Drawing.Size(41, 15)
        Me.MolecularWeightValueLabel.TabIndex = 16
        Me.MolecularWeightValueLabel.Text = "Label1"
        '
        'CriticalDensityLabel
        '
        Me.CriticalDensityLabel.AutoSize = True
        Me.CriticalDensityLabel.Location = New System.Drawing.Point(290, 0)
        Me.CriticalDensityLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CriticalDensityLabel.Name = "CriticalDensityLabel"
        Me.CriticalDensityLabel.Size = New System.Drawing.Size(41, 15)
        Me.CriticalDensityLabel.TabIndex = 12
        Me.CriticalDensityLabel.Text = "Label1"
        '
        'lblSEdata
        '
        Me.lblSEdata.AutoSize = True
        Me.lblSEdata.ForeColor = System.Drawing.Color.Blue
        Me.lblSEdata.Location = New System.Drawing.Point(20, 74)
        Me.lblSEdata.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSEdata.Name = "lblSEdata"
        Me.lblSEdata.Size = New System.Drawing.Size(99, 15)
        Me.lblSEdata.TabIndex = 4
        Me.lblSEdata.Text = "◆安全、環境特性"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(20, 127)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "◆基本物性"
        '
        'lblSEdata1
        '
        Me.lblSEdata1.AutoSize = True
        Me.lblSEdata1.Location = New System.Drawing.Point(34, 99)
        Me.lblSEdata1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSEdata1.Name = "lblSEdata1"
        Me.lblSEdata1.Size = New System.Drawing.Size(55, 15)
        Me.lblSEdata1.TabIndex = 5
        Me.lblSEdata1.Text = "許容濃度"
        '
        'lblrefer
        '
        Me.lblrefer.AutoSize = True
        Me.lblrefer.ForeColor = System.Drawing.Color.Blue
        Me.lblrefer.Location = New System.Drawing.Point(20, 214)
        Me.lblrefer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblrefer.Name = "lblrefer"
        Me.lblrefer.Size = New System.Drawing.Size(67, 15)
        Me.lblrefer.TabIndex = 7
        Me.lblrefer.Text = "◆参考文献"
        '
        'txtReferx
        '
        Me.txtReferx.BackColor = System.Drawing.SystemColors.Menu
        Me.txtReferx.Location = New System.Drawing.Point(36, 235)
        Me.txtReferx.Margin = New System.Windows.Forms.Padding(4)
        Me.txtReferx.Multiline = True
        Me.txtReferx.Name = "txtReferx"
        Me.txtReferx.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtReferx.Size = New System.Drawing.Size(596, 239)
        Me.txtReferx.TabIndex = 9
        '
        'frmRdata
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 521)
        Me.Controls.Add(Me.txtReferx)
        Me.Controls.Add(Me.lblrefer)
        Me.Controls.Add(Me.lblSEdata1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblSEdata)
        Me.Controls.Add(Me.lbRData)
        Me.Controls.Add(Me.lblRName1)
        Me.Controls.Add(Me.lblRname)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRdata"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "冷媒情報"
        Me.lbRData.ResumeLayout(False)
        Me.lbRData.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OK_Button As Button
    Friend WithEvents lblRname As Label
    Friend WithEvents lblRName1 As Label
    Friend WithEvents lbRData As TableLayoutPanel
    Friend WithEvents lblSEdata As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblSEdata1 As Label
    Friend WithEvents CriticalTemperatureLabel As Label
    Friend WithEvents lblsTtrip As Label
    Friend WithEvents BoilingTemperatureLabel As Label
    Friend WithEvents CriticalDensityLabel As Label
    Friend WithEvents CriticalPressureLabel As Label
    Friend WithEvents lblrefer As Label
    Friend WithEvents txtReferx As TextBox
    Friend WithEvents lblTtrip As Label
    Friend WithEvents BoilingTemperatureValueLabel As Label
    Friend WithEvents CriticalTemperatureValueLabel As Label
    Friend WithEvents CriticalDensityValueLabel As Label
    Friend WithEvents CriticalPressureValueLabel As Label
    Friend WithEvents MolecularWeightValueLabel As Label
    Friend WithEvents MolecularWeightLabel As Label
End Class
