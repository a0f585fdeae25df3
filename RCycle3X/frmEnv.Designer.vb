<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnv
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
        Me.状態量 = New System.Windows.Forms.GroupBox()
        Me.rbtnEunitM = New System.Windows.Forms.RadioButton()
        Me.rbtnEunitg = New System.Windows.Forms.RadioButton()
        Me.gboxTunit = New System.Windows.Forms.GroupBox()
        Me.rbtnTunitC = New System.Windows.Forms.RadioButton()
        Me.rbtnTunitK = New System.Windows.Forms.RadioButton()
        Me.gboxPunit = New System.Windows.Forms.GroupBox()
        Me.rbtnPunitM = New System.Windows.Forms.RadioButton()
        Me.rbtnPunitK = New System.Windows.Forms.RadioButton()
        Me.btnUnit = New System.Windows.Forms.Button()
        Me.状態量.SuspendLayout()
        Me.gboxTunit.SuspendLayout()
        Me.gboxPunit.SuspendLayout()
        Me.SuspendLayout()
        '
        '状態量
        '
        Me.状態量.Controls.Add(Me.rbtnEunitM)
        Me.状態量.Controls.Add(Me.rbtnEunitg)
        Me.状態量.Location = New System.Drawing.Point(26, 29)
        Me.状態量.Name = "状態量"
        Me.状態量.Size = New System.Drawing.Size(138, 67)
        Me.状態量.TabIndex = 0
        Me.状態量.TabStop = False
        Me.状態量.Text = "状態量"
        '
        'rbtnEunitM
        '
        Me.rbtnEunitM.AutoSize = True
        Me.rbtnEunitM.Location = New System.Drawing.Point(18, 42)
        Me.rbtnEunitM.Name = "rbtnEunitM"
        Me.rbtnEunitM.Size = New System.Drawing.Size(68, 19)
        Me.rbtnEunitM.TabIndex = 1
        Me.rbtnEunitM.TabStop = True
        Me.rbtnEunitM.Text = "モル基準"
        Me.rbtnEunitM.UseVisualStyleBackColor = True
        '
        'rbtnEunitg
        '
        Me.rbtnEunitg.AutoSize = True
        Me.rbtnEunitg.Location = New System.Drawing.Point(18, 21)
        Me.rbtnEunitg.Name = "rbtnEunitg"
        Me.rbtnEunitg.Size = New System.Drawing.Size(73, 19)
        Me.rbtnEunitg.TabIndex = 0
        Me.rbtnEunitg.TabStop = True
        Me.rbtnEunitg.Text = "質量基準"
        Me.rbtnEunitg.UseVisualStyleBackColor = True
        '
        'gboxTunit
        '
        Me.gboxTunit.Controls.Add(Me.rbtnTunitC)
        Me.gboxTunit.Controls.Add(Me.rbtnTunitK)
        Me.gboxTunit.Location = New System.Drawing.Point(186, 30)
        Me.gboxTunit.Name = "gboxTunit"
        Me.gboxTunit.Size = New System.Drawing.Size(141, 66)
        Me.gboxTunit.TabIndex = 0
        Me.gboxTunit.TabStop = False
        Me.gboxTunit.Text = "温度の単位"
        '
        'rbtnTunitC
        '
        Me.rbtnTunitC.AutoSize = True
        Me.rbtnTunitC.Location = New System.Drawing.Point(18, 42)
        Me.rbtnTunitC.Name = "rbtnTunitC"
        Me.rbtnTunitC.Size = New System.Drawing.Size(37, 19)
        Me.rbtnTunitC.TabIndex = 1
        Me.rbtnTunitC.TabStop = True
        Me.rbtnTunitC.Text = "℃"
        Me.rbtnTunitC.UseVisualStyleBackColor = True
        '
        'rbtnTunitK
        '
        Me.rbtnTunitK.AutoSize = True
        Me.rbtnTunitK.Location = New System.Drawing.Point(18, 21)
        Me.rbtnTunitK.Name = "rbtnTunitK"
        Me.rbtnTunitK.Size = New System.Drawing.Size(32, 19)
        Me.rbtnTunitK.TabIndex = 0
        Me.rbtnTunitK.TabStop = True
        Me.rbtnTunitK.Text = "K"
        Me.rbtnTunitK.UseVisualStyleBackColor = True
        '
        'gboxPunit
        '
        Me.gboxPunit.Controls.Add(Me.rbtnPunitM)
        Me.gboxPunit.Controls.Add(Me.rbtnPunitK)
        Me.gboxPunit.Location = New System.Drawing.Point(346, 30)
        Me.gboxPunit.Name = "gboxPunit"
        Me.gboxPunit.Size = New System.Drawing.Size(145, 66)
        Me.gboxPunit.TabIndex = 1
        Me.gboxPunit.TabStop = False
        Me.gboxPunit.Text = "圧力の単位"
        '
        'rbtnPunitM
        '
        Me.rbtnPunitM.AutoSize = True
        Me.rbtnPunitM.Location = New System.Drawing.Point(18, 42)
        Me.rbtnPunitM.Name = "rbtnPunitM"
        Me.rbtnPunitM.Size = New System.Drawing.Size(49, 19)
        Me.rbtnPunitM.TabIndex = 1
        Me.rbtnPunitM.TabStop = True
        Me.rbtnPunitM.Text = "MPa"
        Me.rbtnPunitM.UseVisualStyleBackColor = True
        '
        'rbtnPunitK
        '
        Me.rbtnPunitK.AutoSize = True
        Me.rbtnPunitK.Location = New System.Drawing.Point(18, 21)
        Me.rbtnPunitK.Name = "rbtnPunitK"
        Me.rbtnPunitK.Size = New System.Drawing.Size(44, 19)
        Me.rbtnPunitK.TabIndex = 0
        Me.rbtnPunitK.TabStop = True
        Me.rbtnPunitK.Text = "kPa"
        Me.rbtnPunitK.UseVisualStyleBackColor = True
        '
        'btnUnit
        '
        Me.btnUnit.Location = New System.Drawing.Point(355, 130)
        Me.btnUnit.Name = "btnUnit"
        Me.btnUnit.Size = New System.Drawing.Size(91, 25)
        Me.btnUnit.TabIndex = 2
        Me.btnUnit.Text = "OK"
        Me.btnUnit.UseVisualStyleBackColor = True
        '
        'frmEnv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(523, 207)
        Me.Controls.Add(Me.btnUnit)
        Me.Controls.Add(Me.gboxPunit)
        Me.Controls.Add(Me.gboxTunit)
        Me.Controls.Add(Me.状態量)
        Me.Name = "frmEnv"
        Me.Text = "単位の設定"
        Me.状態量.ResumeLayout(False)
        Me.状態量.PerformLayout()
        Me.gboxTunit.ResumeLayout(False)
        Me.gboxTunit.PerformLayout()
        Me.gboxPunit.ResumeLayout(False)
        Me.gboxPunit.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents 状態量 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnEunitM As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnEunitg As System.Windows.Forms.RadioButton
    Friend WithEvents gboxTunit As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnTunitC As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnTunitK As System.Windows.Forms.RadioButton
    Friend WithEvents gboxPunit As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnPunitM As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnPunitK As System.Windows.Forms.RadioButton
    Friend WithEvents btnUnit As System.Windows.Forms.Button
End Class
