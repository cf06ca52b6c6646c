<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GrpTextGet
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

    'Windows フォーム デザイナーのために必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーのために必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GrpTextGet))
        Me.TxtInFile = New System.Windows.Forms.TextBox
        Me.BtnInFile = New System.Windows.Forms.Button
        Me.LblStart = New System.Windows.Forms.Label
        Me.LblStop = New System.Windows.Forms.Label
        Me.BtnGet = New System.Windows.Forms.Button
        Me.TxtStart = New System.Windows.Forms.TextBox
        Me.TxtStop = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'TxtInFile
        '
        Me.TxtInFile.Location = New System.Drawing.Point(89, 12)
        Me.TxtInFile.Name = "TxtInFile"
        Me.TxtInFile.Size = New System.Drawing.Size(382, 19)
        Me.TxtInFile.TabIndex = 1
        '
        'BtnInFile
        '
        Me.BtnInFile.Location = New System.Drawing.Point(12, 12)
        Me.BtnInFile.Name = "BtnInFile"
        Me.BtnInFile.Size = New System.Drawing.Size(71, 19)
        Me.BtnInFile.TabIndex = 0
        Me.BtnInFile.Text = "参照"
        Me.BtnInFile.UseVisualStyleBackColor = True
        '
        'LblStart
        '
        Me.LblStart.AutoSize = True
        Me.LblStart.Location = New System.Drawing.Point(14, 40)
        Me.LblStart.Name = "LblStart"
        Me.LblStart.Size = New System.Drawing.Size(65, 12)
        Me.LblStart.TabIndex = 2
        Me.LblStart.Text = "開始文字列"
        '
        'LblStop
        '
        Me.LblStop.AutoSize = True
        Me.LblStop.Location = New System.Drawing.Point(14, 66)
        Me.LblStop.Name = "LblStop"
        Me.LblStop.Size = New System.Drawing.Size(65, 12)
        Me.LblStop.TabIndex = 4
        Me.LblStop.Text = "終了文字列"
        '
        'BtnGet
        '
        Me.BtnGet.Location = New System.Drawing.Point(391, 88)
        Me.BtnGet.Name = "BtnGet"
        Me.BtnGet.Size = New System.Drawing.Size(80, 33)
        Me.BtnGet.TabIndex = 6
        Me.BtnGet.Text = "抽出"
        Me.BtnGet.UseVisualStyleBackColor = True
        '
        'TxtStart
        '
        Me.TxtStart.Location = New System.Drawing.Point(89, 37)
        Me.TxtStart.Name = "TxtStart"
        Me.TxtStart.Size = New System.Drawing.Size(382, 19)
        Me.TxtStart.TabIndex = 3
        '
        'TxtStop
        '
        Me.TxtStop.Location = New System.Drawing.Point(89, 63)
        Me.TxtStop.Name = "TxtStop"
        Me.TxtStop.Size = New System.Drawing.Size(382, 19)
        Me.TxtStop.TabIndex = 5
        '
        'GrpTextGet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(483, 131)
        Me.Controls.Add(Me.TxtStop)
        Me.Controls.Add(Me.TxtStart)
        Me.Controls.Add(Me.BtnGet)
        Me.Controls.Add(Me.LblStop)
        Me.Controls.Add(Me.LblStart)
        Me.Controls.Add(Me.BtnInFile)
        Me.Controls.Add(Me.TxtInFile)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "GrpTextGet"
        Me.Text = "テキスト抽出"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtInFile As System.Windows.Forms.TextBox
    Friend WithEvents BtnInFile As System.Windows.Forms.Button
    Friend WithEvents LblStart As System.Windows.Forms.Label
    Friend WithEvents LblStop As System.Windows.Forms.Label
    Friend WithEvents BtnGet As System.Windows.Forms.Button
    Friend WithEvents TxtStart As System.Windows.Forms.TextBox
    Friend WithEvents TxtStop As System.Windows.Forms.TextBox

End Class
