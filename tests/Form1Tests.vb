''' <summary>
''' Drives a shown Form1 through its named controls and checks what its result labels display as the
''' picker time, the list selection and the real-time checkbox change. Most tests take a snapshot of
''' all seven labels with Values, change one input, and compare again. A change must alter the text,
''' and restoring the input must reproduce it exactly, so the display may depend only on the current
''' time and satellite. The real-time test reaches Timer1 by reflection.
''' </summary>
Public Class Form1Tests

    ''' <summary>
    ''' Only direct children are searched. A missing name gives an empty array, so the index throws
    ''' rather than returning Nothing.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(form As Form1, name As String) As T
        Return CType(form.Controls.Find(name, False)(0), T)
    End Function

    ' The labels that show what the library computed, the sub-solar point first.
    Private Shared Function Values(form As Form1) As String()
        Return Array.ConvertAll({"lonlat", "label_elv_az", "label_range", "label_range_rate", "label_altitude", "satstate_label", "satstate2_label"}, Function(n) Find(Of Label)(form, n).Text)
    End Function

    <Fact>
    Public Sub StartListsTheElementFileAndShowsValuesForThePickersTime()
        Using form As New Form1
            form.Show()
            Dim lines() As String = IO.File.ReadAllLines(Application.StartupPath & "/kepler/elements.txt")
            ' The satellite names are taken as every third line from the first. This assumes the
            ' file has no blank lines and no padded names, which the library skips and trims.
            Dim names = lines.Where(Function(l, i) i Mod 3 = 0).ToArray()
            Dim list = Find(Of ListBox)(form, "ListBox1")
            Assert.Equal(names, list.Items.Cast(Of String)().ToArray())
            Assert.Equal(10, list.SelectedIndex)
            Assert.Equal("Satellite found " & names.Length, Find(Of Label)(form, "label7").Text)
            Assert.EndsWith(" v " & form.ISat.VersionString, form.Text)

            Dim shown() As String = Values(form)
            Dim picker = Find(Of DateTimePicker)(form, "DateTimePicker1")
            Dim start As Date = picker.Value
            ' Moving an hour ahead must change at least one label, and going back must give
            ' identical text.
            picker.Value = start.AddHours(1)
            Assert.NotEqual(shown, Values(form))
            picker.Value = start
            Assert.Equal(shown, Values(form))
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingASatelliteRecomputesItsValues()
        Using form As New Form1
            form.Show()
            Dim list = Find(Of ListBox)(form, "ListBox1")
            Dim iss() As String = Values(form)
            list.SelectedIndex = 0
            Assert.Equal("Satellite: " & list.Items(0).ToString, Find(Of Label)(form, "current_sat").Text)
            Dim first() As String = Values(form)
            ' Index 0 is skipped because the sub-solar point depends on the time alone, not on the
            ' satellite.
            For i As Integer = 1 To iss.Length - 1
                Assert.NotEqual(iss(i), first(i))
            Next
            ' Returning to the start selection must restore the first display exactly.
            list.SelectedIndex = 10
            Assert.Equal(iss, Values(form))
        End Using
    End Sub

    <Fact>
    Public Sub SettingThePickerComputesForThatTimeAsUtc()
        Using form As New Form1
            form.Show()
            Dim time As New Date(2024, 3, 20, 12, 0, 0)
            Find(Of DateTimePicker)(form, "DateTimePicker1").Value = time
            Dim south As Boolean, az, elv, slong, slat, range, rate, altitude, moon As Double
            ' The expected values convert the same unshifted clock time, so the form must treat
            ' the picker value as UTC. The minimum elevation of 2 and the returned visibility do
            ' not affect the altitude or longitude being compared.
            form.ISat.IsVisible("ISS (ZARYA)", form.ISat.DateTimeToJT(time.ToOADate), 2, south, az, elv, slong, slat, range, rate, altitude, moon)
            Assert.Equal(altitude.ToString("0.000 km"), Find(Of Label)(form, "label_altitude").Text)
            Assert.StartsWith("Longitude: " & slong.ToString("0.000"), Values(form)(0))
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeFollowsTheUtcClockUntilUncheckedOrThePickerIsEntered()
        Using form As New Form1
            form.Show()
            Dim timer = CType(GetType(Form1).GetProperty("Timer1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form), Timer)
            Dim check = Find(Of CheckBox)(form, "CheckBox1")
            Dim picker = Find(Of DateTimePicker)(form, "DateTimePicker1")
            ' A year of 2000 marks the picker, so the loop can tell when the timer has overwritten
            ' it.
            picker.Value = New Date(2000, 1, 1)
            Dim shown() As String = Values(form)
            check.Checked = True
            Assert.True(timer.Enabled)
            Dim watch = Diagnostics.Stopwatch.StartNew()
            ' DoEvents lets the timer's Tick run on this thread. The wait gives up after 3 s, and
            ' then the range check fails.
            While picker.Value.Year = 2000 AndAlso watch.ElapsedMilliseconds < 3000
                Application.DoEvents()
            End While
            ' The timer must write UTC: a local clock away from UTC falls outside 0 to 5 seconds.
            Assert.InRange((Date.UtcNow - picker.Value).TotalSeconds, 0, 5)
            Assert.NotEqual(shown, Values(form))
            check.Checked = False
            Assert.False(timer.Enabled)

            check.Checked = True
            ' Entering the picker alone must uncheck real time and stop the timer, so a typed time
            ' is not overwritten.
            picker.Select()
            Assert.False(check.Checked)
            Assert.False(timer.Enabled)
        End Using
    End Sub
End Class
