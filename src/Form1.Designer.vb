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
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.satstate2_label = New System.Windows.Forms.Label()
        Me.satstate_label = New System.Windows.Forms.Label()
        Me.current_sat = New System.Windows.Forms.Label()
        Me.label7 = New System.Windows.Forms.Label()
        Me.southbound = New System.Windows.Forms.Label()
        Me.lonlat = New System.Windows.Forms.Label()
        Me.label_range = New System.Windows.Forms.Label()
        Me.label_range_rate = New System.Windows.Forms.Label()
        Me.label_altitude = New System.Windows.Forms.Label()
        Me.label_elv_az = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'satstate2_label
        '
        Me.satstate2_label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.satstate2_label.Location = New System.Drawing.Point(205, 265)
        Me.satstate2_label.Name = "satstate2_label"
        Me.satstate2_label.Size = New System.Drawing.Size(328, 24)
        Me.satstate2_label.TabIndex = 29
        Me.satstate2_label.Text = "label1"
        '
        'satstate_label
        '
        Me.satstate_label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.satstate_label.Location = New System.Drawing.Point(205, 233)
        Me.satstate_label.Name = "satstate_label"
        Me.satstate_label.Size = New System.Drawing.Size(328, 24)
        Me.satstate_label.TabIndex = 28
        Me.satstate_label.Text = "satstate_label"
        '
        'current_sat
        '
        Me.current_sat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.current_sat.ForeColor = System.Drawing.Color.Blue
        Me.current_sat.Location = New System.Drawing.Point(205, 65)
        Me.current_sat.Name = "current_sat"
        Me.current_sat.Size = New System.Drawing.Size(216, 16)
        Me.current_sat.TabIndex = 27
        Me.current_sat.Text = "current_sat"
        '
        'label7
        '
        Me.label7.Location = New System.Drawing.Point(21, 17)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(168, 16)
        Me.label7.TabIndex = 24
        Me.label7.Text = "Satellite selection"
        '
        'southbound
        '
        Me.southbound.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.southbound.Location = New System.Drawing.Point(349, 201)
        Me.southbound.Name = "southbound"
        Me.southbound.Size = New System.Drawing.Size(104, 24)
        Me.southbound.TabIndex = 23
        Me.southbound.Text = "southbound"
        '
        'lonlat
        '
        Me.lonlat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lonlat.Location = New System.Drawing.Point(205, 89)
        Me.lonlat.Name = "lonlat"
        Me.lonlat.Size = New System.Drawing.Size(288, 23)
        Me.lonlat.TabIndex = 22
        Me.lonlat.Text = "lonlat"
        '
        'label_range
        '
        Me.label_range.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.label_range.Location = New System.Drawing.Point(205, 169)
        Me.label_range.Name = "label_range"
        Me.label_range.Size = New System.Drawing.Size(128, 23)
        Me.label_range.TabIndex = 21
        Me.label_range.Text = "range"
        '
        'label_range_rate
        '
        Me.label_range_rate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.label_range_rate.Location = New System.Drawing.Point(349, 169)
        Me.label_range_rate.Name = "label_range_rate"
        Me.label_range_rate.Size = New System.Drawing.Size(144, 23)
        Me.label_range_rate.TabIndex = 20
        Me.label_range_rate.Text = "range_rate"
        '
        'label_altitude
        '
        Me.label_altitude.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.label_altitude.Location = New System.Drawing.Point(205, 201)
        Me.label_altitude.Name = "label_altitude"
        Me.label_altitude.Size = New System.Drawing.Size(100, 23)
        Me.label_altitude.TabIndex = 19
        Me.label_altitude.Text = "altitude"
        '
        'label_elv_az
        '
        Me.label_elv_az.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.label_elv_az.Location = New System.Drawing.Point(205, 121)
        Me.label_elv_az.Name = "label_elv_az"
        Me.label_elv_az.Size = New System.Drawing.Size(288, 23)
        Me.label_elv_az.TabIndex = 18
        Me.label_elv_az.Text = "elv_az"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(429, 33)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(72, 16)
        Me.CheckBox1.TabIndex = 17
        Me.CheckBox1.Text = "Real time"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = " ddd dd  MMM yyyy  UTC  HH:mm:ss"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(213, 33)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(208, 20)
        Me.DateTimePicker1.TabIndex = 16
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(21, 41)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(168, 251)
        Me.ListBox1.TabIndex = 15
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(557, 317)
        Me.Controls.Add(Me.satstate2_label)
        Me.Controls.Add(Me.satstate_label)
        Me.Controls.Add(Me.current_sat)
        Me.Controls.Add(Me.label7)
        Me.Controls.Add(Me.southbound)
        Me.Controls.Add(Me.lonlat)
        Me.Controls.Add(Me.label_range)
        Me.Controls.Add(Me.label_range_rate)
        Me.Controls.Add(Me.label_altitude)
        Me.Controls.Add(Me.label_elv_az)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.ListBox1)
        Me.Name = "Form1"
        Me.Text = "Demo VB.Net using Djtsatlib"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Private WithEvents satstate2_label As System.Windows.Forms.Label
    Private WithEvents satstate_label As System.Windows.Forms.Label
    Private WithEvents current_sat As System.Windows.Forms.Label
    Private WithEvents label7 As System.Windows.Forms.Label
    Private WithEvents southbound As System.Windows.Forms.Label
    Private WithEvents lonlat As System.Windows.Forms.Label
    Private WithEvents label_range As System.Windows.Forms.Label
    Private WithEvents label_range_rate As System.Windows.Forms.Label
    Private WithEvents label_altitude As System.Windows.Forms.Label
    Private WithEvents label_elv_az As System.Windows.Forms.Label
    Private WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Private WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Private WithEvents ListBox1 As System.Windows.Forms.ListBox

End Class
