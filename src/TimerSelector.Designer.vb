<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimerSelector
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.MINUTE = New DevComponents.Editors.IntegerInput
        Me.SECONDS = New DevComponents.Editors.IntegerInput
        Me.HOUR = New DevComponents.Editors.IntegerInput
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX
        Me.SwitchButton1 = New DevComponents.DotNetBar.Controls.SwitchButton
        Me.AMPM_SW = New DevComponents.DotNetBar.Controls.SwitchButton
        CType(Me.MINUTE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SECONDS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HOUR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MINUTE
        '
        Me.MINUTE.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.MINUTE.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MINUTE.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.MINUTE.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MINUTE.Location = New System.Drawing.Point(58, 68)
        Me.MINUTE.MaxValue = 60
        Me.MINUTE.MinValue = 0
        Me.MINUTE.Name = "MINUTE"
        Me.MINUTE.ShowUpDown = True
        Me.MINUTE.Size = New System.Drawing.Size(41, 23)
        Me.MINUTE.TabIndex = 3
        Me.MINUTE.Value = 1
        '
        'SECONDS
        '
        Me.SECONDS.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.SECONDS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SECONDS.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.SECONDS.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SECONDS.Location = New System.Drawing.Point(111, 68)
        Me.SECONDS.MaxValue = 60
        Me.SECONDS.MinValue = 0
        Me.SECONDS.Name = "SECONDS"
        Me.SECONDS.ShowUpDown = True
        Me.SECONDS.Size = New System.Drawing.Size(41, 23)
        Me.SECONDS.TabIndex = 4
        Me.SECONDS.Value = 1
        '
        'HOUR
        '
        Me.HOUR.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.HOUR.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.HOUR.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.HOUR.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HOUR.Location = New System.Drawing.Point(6, 68)
        Me.HOUR.MaxValue = 12
        Me.HOUR.MinValue = 1
        Me.HOUR.Name = "HOUR"
        Me.HOUR.ShowUpDown = True
        Me.HOUR.Size = New System.Drawing.Size(41, 23)
        Me.HOUR.TabIndex = 2
        Me.HOUR.Value = 1
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX1.Location = New System.Drawing.Point(10, 43)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(37, 23)
        Me.LabelX1.TabIndex = 1
        Me.LabelX1.Text = "Hour"
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX2.Location = New System.Drawing.Point(54, 43)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(47, 23)
        Me.LabelX2.TabIndex = 1
        Me.LabelX2.Text = "Minute"
        '
        'LabelX3
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX3.Location = New System.Drawing.Point(106, 43)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(57, 23)
        Me.LabelX3.TabIndex = 1
        Me.LabelX3.Text = "Seconds"
        '
        'SwitchButton1
        '
        Me.SwitchButton1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SwitchButton1.Location = New System.Drawing.Point(10, 9)
        Me.SwitchButton1.Name = "SwitchButton1"
        Me.SwitchButton1.OffText = "12 Hour"
        Me.SwitchButton1.OnText = "24 Hour"
        Me.SwitchButton1.Size = New System.Drawing.Size(100, 28)
        Me.SwitchButton1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchButton1.TabIndex = 1
        '
        'AMPM_SW
        '
        Me.AMPM_SW.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AMPM_SW.Location = New System.Drawing.Point(158, 68)
        Me.AMPM_SW.Name = "AMPM_SW"
        Me.AMPM_SW.OffBackColor = System.Drawing.Color.Black
        Me.AMPM_SW.OffText = "PM"
        Me.AMPM_SW.OffTextColor = System.Drawing.Color.White
        Me.AMPM_SW.OnBackColor = System.Drawing.Color.White
        Me.AMPM_SW.OnText = "AM"
        Me.AMPM_SW.Size = New System.Drawing.Size(60, 23)
        Me.AMPM_SW.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.AMPM_SW.TabIndex = 5
        '
        'TimerSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.AMPM_SW)
        Me.Controls.Add(Me.SwitchButton1)
        Me.Controls.Add(Me.LabelX3)
        Me.Controls.Add(Me.LabelX2)
        Me.Controls.Add(Me.LabelX1)
        Me.Controls.Add(Me.SECONDS)
        Me.Controls.Add(Me.HOUR)
        Me.Controls.Add(Me.MINUTE)
        Me.Name = "TimerSelector"
        Me.Size = New System.Drawing.Size(224, 104)
        CType(Me.MINUTE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SECONDS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HOUR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MINUTE As DevComponents.Editors.IntegerInput
    Friend WithEvents SECONDS As DevComponents.Editors.IntegerInput
    Friend WithEvents HOUR As DevComponents.Editors.IntegerInput
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents SwitchButton1 As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents AMPM_SW As DevComponents.DotNetBar.Controls.SwitchButton

End Class
