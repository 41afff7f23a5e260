<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdBlast = New System.Windows.Forms.Button
        Me.lblCalc = New System.Windows.Forms.Label
        Me.lblDraw = New System.Windows.Forms.Label
        Me.tbPartCount = New System.Windows.Forms.TrackBar
        Me.tbPartPower = New System.Windows.Forms.TrackBar
        Me.lblPartCount = New System.Windows.Forms.Label
        Me.lblPartPower = New System.Windows.Forms.Label
        Me.lblBlastPos = New System.Windows.Forms.Label
        CType(Me.tbPartCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbPartPower, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdBlast
        '
        Me.cmdBlast.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmdBlast.Location = New System.Drawing.Point(576, 184)
        Me.cmdBlast.Name = "cmdBlast"
        Me.cmdBlast.Size = New System.Drawing.Size(120, 24)
        Me.cmdBlast.TabIndex = 0
        Me.cmdBlast.Text = "Simulate"
        Me.cmdBlast.UseVisualStyleBackColor = True
        '
        'lblCalc
        '
        Me.lblCalc.Location = New System.Drawing.Point(524, 24)
        Me.lblCalc.Name = "lblCalc"
        Me.lblCalc.Size = New System.Drawing.Size(212, 16)
        Me.lblCalc.TabIndex = 1
        Me.lblCalc.Text = "Calc time"
        '
        'lblDraw
        '
        Me.lblDraw.Location = New System.Drawing.Point(524, 4)
        Me.lblDraw.Name = "lblDraw"
        Me.lblDraw.Size = New System.Drawing.Size(212, 16)
        Me.lblDraw.TabIndex = 2
        Me.lblDraw.Text = "Draw time"
        '
        'tbPartCount
        '
        Me.tbPartCount.LargeChange = 50
        Me.tbPartCount.Location = New System.Drawing.Point(524, 64)
        Me.tbPartCount.Maximum = 2000
        Me.tbPartCount.Minimum = 1
        Me.tbPartCount.Name = "tbPartCount"
        Me.tbPartCount.Size = New System.Drawing.Size(212, 42)
        Me.tbPartCount.TabIndex = 3
        Me.tbPartCount.TickFrequency = 200
        Me.tbPartCount.Value = 200
        '
        'tbPartPower
        '
        Me.tbPartPower.LargeChange = 50
        Me.tbPartPower.Location = New System.Drawing.Point(524, 116)
        Me.tbPartPower.Maximum = 2000
        Me.tbPartPower.Minimum = 100
        Me.tbPartPower.Name = "tbPartPower"
        Me.tbPartPower.Size = New System.Drawing.Size(212, 42)
        Me.tbPartPower.TabIndex = 4
        Me.tbPartPower.TickFrequency = 200
        Me.tbPartPower.Value = 1000
        '
        'lblPartCount
        '
        Me.lblPartCount.Location = New System.Drawing.Point(524, 48)
        Me.lblPartCount.Name = "lblPartCount"
        Me.lblPartCount.Size = New System.Drawing.Size(212, 16)
        Me.lblPartCount.TabIndex = 5
        Me.lblPartCount.Text = "PartCount"
        '
        'lblPartPower
        '
        Me.lblPartPower.Location = New System.Drawing.Point(524, 100)
        Me.lblPartPower.Name = "lblPartPower"
        Me.lblPartPower.Size = New System.Drawing.Size(212, 16)
        Me.lblPartPower.TabIndex = 6
        Me.lblPartPower.Text = "PartPower"
        '
        'lblBlastPos
        '
        Me.lblBlastPos.Location = New System.Drawing.Point(524, 160)
        Me.lblBlastPos.Name = "lblBlastPos"
        Me.lblBlastPos.Size = New System.Drawing.Size(212, 20)
        Me.lblBlastPos.TabIndex = 7
        Me.lblBlastPos.Text = "BlastPos"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(738, 579)
        Me.Controls.Add(Me.lblBlastPos)
        Me.Controls.Add(Me.lblPartPower)
        Me.Controls.Add(Me.lblPartCount)
        Me.Controls.Add(Me.tbPartPower)
        Me.Controls.Add(Me.tbPartCount)
        Me.Controls.Add(Me.lblDraw)
        Me.Controls.Add(Me.lblCalc)
        Me.Controls.Add(Me.cmdBlast)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Form1"
        Me.Text = "Piercing"
        CType(Me.tbPartCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbPartPower, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdBlast As System.Windows.Forms.Button
    Friend WithEvents lblCalc As System.Windows.Forms.Label
    Friend WithEvents lblDraw As System.Windows.Forms.Label
    Friend WithEvents tbPartCount As System.Windows.Forms.TrackBar
    Friend WithEvents tbPartPower As System.Windows.Forms.TrackBar
    Friend WithEvents lblPartCount As System.Windows.Forms.Label
    Friend WithEvents lblPartPower As System.Windows.Forms.Label
    Friend WithEvents lblBlastPos As System.Windows.Forms.Label

End Class
