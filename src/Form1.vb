''' <summary>
''' Windows form that lists the satellites known to a DJTSatLib satellite object, lets the user pick
''' one and a time, and shows that satellite's look angles, range, range rate, altitude, the
''' longitude and latitude values, and its position and velocity components at that moment. The list
''' selection and the date picker write the shared fields satname and mytime, and each change calls
''' TimeChange to recompute the display. A check box switches a timer that keeps pushing the current
''' UTC time into the picker, and the picker's change event then does the recalculation.
''' </summary>
Public Class Form1

    Public ISat As DJTSatLib.ISatellites = New DJTSatLib.Satellites
    Dim satname As String
    Dim mytime As Date


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Demo VB.Net using Djtsatlib v " & ISat.VersionString

        ISat.KeplerPath = Application.StartupPath & "\kepler"

        Dim allsats As String = ISat.SatNames
        ' Splitting on both the double quote and the comma turns a list such as "A","B" into names
        ' plus empty pieces, which the Trim test drops.
        Dim separators() As Char = """,".ToCharArray()

        Dim sats() As String = allsats.Split(separators)

        For Each sat As String In sats
            If sat.Trim <> "" Then
                ListBox1.Items.Add(sat)
            End If
        Next

        ' mytime is set before the selection below, because setting SelectedIndex raises
        ' SelectedIndexChanged, which calls TimeChange with this time.
        mytime = DateTimePicker1.Value
        If ListBox1.Items.Count > 10 Then
            ListBox1.SelectedIndex = 10
        ElseIf ListBox1.Items.Count > 0 Then
            ListBox1.SelectedIndex = 0
        End If
        ' With an empty list nothing is selected, so satname stays unset.
        If ListBox1.SelectedItem IsNot Nothing Then
            satname = ListBox1.SelectedItem.ToString
        End If

        label7.Text = "Satellite found " & ISat.SatCount.ToString

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

        Timer1.Enabled = CheckBox1.Checked
    End Sub

    Private Sub TimeChange()

        ' The picker's date goes to DateTimeToJT as an OLE Automation date number.
        Dim time As Double = ISat.DateTimeToJT(mytime.ToOADate)
        Dim az, elv, solarlong, solarlat, range, moontoSat_angle, altitude, range_rate As Double
        Dim isSouthbound As Boolean

        ' Results come back through the ByRef arguments.
        ISat.IsVisible(satname, time, 2, isSouthbound, az, elv, solarlong, solarlat, range, range_rate, altitude, moontoSat_angle)


        lonlat.Text = "Longitude: " & solarlong.ToString("0.000") & "     Latitude: " & solarlat.ToString("0.000")
        southbound.Text = "Southbound:  " & isSouthbound.ToString
        label_altitude.Text = altitude.ToString("0.000 km")
        label_range.Text = "Range: " & range.ToString("0.000") & " Km"
        label_range_rate.Text = "Range rate: " & range_rate.ToString("0.000") & " Km/s"
        label_elv_az.Text = "Elvation: " & elv.ToString("0.00") & "   Azimute: " & az.ToString("0.00")

            Dim x As Double
            Dim y As Double
            Dim z As Double
            Dim xdot As Double
            Dim ydot As Double
            Dim zdot As Double

            ' SatState is called after IsVisible and takes no satellite or time argument of its
            ' own.
            ISat.SatState(x, y, z, xdot, ydot, zdot)

            satstate_label.Text = "X: " & x.ToString("0.000") & "  Y: " & y.ToString("0.000") & "  Z: " & z.ToString("0.000")
            satstate2_label.Text = "Xdot: " & xdot.ToString("0.000  km/s") & "  Ydot: " & ydot.ToString("0.000 km/s") & "  Zdot: " & zdot.ToString("0.000 km/s")


    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Assigning the picker raises its ValueChanged handler, which recomputes the display.
        DateTimePicker1.Value = Date.UtcNow
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        mytime = DateTimePicker1.Value
        TimeChange()

    End Sub

    Private Sub DateTimePicker1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.Enter
        ' Unchecking the box stops the timer, so the time the user types is not overwritten on the
        ' next tick.
        CheckBox1.Checked = False
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        satname = ListBox1.SelectedItem.ToString
        current_sat.Text = "Satellite: " & satname
        TimeChange()
    End Sub
End Class
