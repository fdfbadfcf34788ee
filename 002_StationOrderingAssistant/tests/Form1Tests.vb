' Drives Form1 and frmOptions as the program joins them. Run under a display (Xvfb), with
' MONO_IOMAP=all and the station sets in the current folder; settings go to Mono's registry.

Module Reach
    ''' <summary>
    ''' Only non-public members, instance or shared, match, so a public name is not found: GetField
    ''' and GetMethod then give Nothing and the call on it throws NullReferenceException.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

    Function GetField(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, Hidden).GetValue(target)
    End Function

    ''' <summary>
    ''' An exception thrown inside the invoked method reaches the test wrapped in
    ''' TargetInvocationException.
    ''' </summary>
    Function CallHidden(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, Hidden).Invoke(target, args)
    End Function

    ''' <summary>
    ''' The sets are listed from the current folder, so it is reset here before each form is built,
    ''' undoing the temp folder an earlier test may have left current.
    ''' </summary>
    Function OpenMainWindow() As Form1
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim form As New Form1
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' The sort order goes through a fresh clsOptions, which stores it in the settings Form1 reads,
    ''' and it stays stored after the test.
    ''' </summary>
    Function Generate(ByVal form As Form1, ByVal address As String, ByVal sortBy As clsOptions.SortOptions) As DataTable
        Dim options As New clsOptions
        options.SortOption = sortBy
        form.txtLocation.Text = address
        form.btnFindLocation.PerformClick()
        form.btnStnOrdering.PerformClick()
        Return form.dsStationOrdering.Tables("StationOrdering")
    End Function

    ''' <summary>
    ''' The first space-separated word of Time is read as whole minutes, so a text such as "12 min"
    ''' gives 12; a non-numeric first word throws InvalidCastException.
    ''' </summary>
    Function Minutes(ByVal row As DataRow) As Integer
        Return CInt(Split(CStr(row("Time")))(0))
    End Function

    ''' <summary>
    ''' Val stops at the first non-numeric character, so "3.4 miles" gives 3.4, and a text without a
    ''' leading number gives 0.
    ''' </summary>
    Function Miles(ByVal row As DataRow) As Double
        Return Val(CStr(row("Distance")))
    End Function
End Module

''' <summary>
''' Each test opens a fresh window, but the stored options are shared by all tests and outlive them.
''' </summary>
Public Class Form1Tests
    <Fact>
    Public Sub StartListsEveryStationSetAndLoadsTheChosenOne()
        Dim form As Form1 = OpenMainWindow()
        Try
            ' Sorted before comparing, so the test holds whatever order the sets are listed in.
            Assert.Equal(New String() {"Coastside Stations", "Peninsula Stations"}, form.cmbStnLocations.Items.Cast(Of String).OrderBy(Function(s) s).ToArray())
            For Each index As Integer In {0, 1}
                ' Choosing a set loads it into the private Stations field; each set holds five
                ' stations, and the first one names the set's own town.
                form.cmbStnLocations.SelectedIndex = index
                Dim stations As Specialized.NameValueCollection = CType(GetField(form, "Stations"), Specialized.NameValueCollection)
                Assert.Equal(5, stations.Count)
                Dim firstTown As String = If(form.cmbStnLocations.Text = "Coastside Stations", "Half Moon Bay", "Redwood City")
                Assert.Contains(firstTown, stations(0))
            Next
        Finally
            form.Close()
        End Try

        ' More sets than the list's first 26 slots are all listed.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' Copies of one set are saved as Set 1 to Set 27, so only the count of entries matters.
        For i As Integer = 1 To 27
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Coastside Stations.bin"), Path.Combine(folder, "Set " & i & ".bin"))
        Next
        ' The folder must be current before the form is built, since the form lists the sets as it
        ' starts.
        Environment.CurrentDirectory = folder
        form = New Form1
        form.Show()
        Assert.Equal(27, form.cmbStnLocations.Items.Count)
        form.Close()
    End Sub

    <Fact>
    Public Sub StationEditorOpensWithoutItsTestFile()
        Dim editor As New StationEditor
        editor.Show()
        Assert.True(editor.Visible)
        editor.Close()
    End Sub

    <Fact>
    Public Sub ViewSwitchesBetweenGridAndText()
        Dim form As Form1 = OpenMainWindow()
        Try
            Assert.True(form.FlexGrid.Visible)
            ' Text and Grid act as a pair: each click shows its own view, hides the other and
            ' moves the check mark.
            form.mnuText.PerformClick()
            Assert.True(form.txtStnOrdering.Visible)
            Assert.False(form.FlexGrid.Visible)
            Assert.True(form.mnuText.Checked And Not form.mnuGrid.Checked)
            form.mnuGrid.PerformClick()
            Assert.True(form.FlexGrid.Visible)
            Assert.False(form.txtStnOrdering.Visible)
            Assert.True(form.mnuGrid.Checked And Not form.mnuText.Checked)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FindLocationListsMatchesOrSaysNoneWasFound()
        Dim form As Form1 = OpenMainWindow()
        Try
            ' Mixed case shows that the search ignores case; the first of five matches is selected
            ' and the status starts with the count.
            form.txtLocation.Text = "main STREET"
            form.btnFindLocation.PerformClick()
            Assert.Equal(5, form.cmbLocations.Items.Count)
            Assert.Equal(0, form.cmbLocations.SelectedIndex)
            Assert.Contains("Main Street", CStr(form.cmbLocations.SelectedItem))
            Assert.StartsWith("5 ", form.StatusBarPanel1.Text)

            ' No match and an empty box give the same result.
            For Each text As String In {"Nowhere Lane, Atlantis", ""}
                form.txtLocation.Text = text
                form.btnFindLocation.PerformClick()
                Assert.Equal(0, form.cmbLocations.Items.Count)
                Assert.StartsWith("No location found", form.StatusBarPanel1.Text)
            Next
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub GenerateOrdersByTheOptionsSortOrderInGridAndText()
        Dim form As Form1 = OpenMainWindow()
        Try
            form.cmbStnLocations.SelectedItem = "Coastside Stations"
            ' The Location column holds the matched place's full name, not the typed text.
            Dim table As DataTable = Generate(form, "123 Main Street, Half Moon Bay", clsOptions.SortOptions.SortByStation)
            Dim names As String() = table.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Station"))).ToArray()
            Assert.Equal(New String() {"Station 40", "Station 41", "Station 44", "Station 58", "Station 59"}, names)
            Assert.Equal("123 Main Street, Half Moon Bay, CA", CStr(table.Rows(0)("Location")))

            table = Generate(form, "123 Main Street, Half Moon Bay", clsOptions.SortOptions.SortByDistance)
            Dim distances As Double() = table.Rows.Cast(Of DataRow).Select(AddressOf Miles).ToArray()
            Assert.Equal(distances.OrderBy(Function(d) d).ToArray(), distances)
            Assert.Equal("Station 40", CStr(table.Rows(0)("Station")))
            Assert.True(distances(0) < 1 And distances(4) > 10)

            table = Generate(form, "100 Broadway, Burlingame", clsOptions.SortOptions.SortByTime)
            Dim times As Integer() = table.Rows.Cast(Of DataRow).Select(AddressOf Minutes).ToArray()
            Assert.Equal(times.OrderBy(Function(t) t).ToArray(), times)
            Assert.Equal("Station 41", CStr(table.Rows(0)("Station")))

            ' One text line per row: Station is padded to 12 characters and Time to 17, so
            ' "Station 41" gets two spaces; RemoveEmptyEntries drops a blank entry after a final
            ' line break.
            Dim lines As String() = form.txtStnOrdering.Text.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal(5, lines.Length)
            For i As Integer = 0 To 4
                Dim row As DataRow = table.Rows(i)
                Assert.Equal(CStr(row("Station")).PadRight(12) & CStr(row("Time")).PadRight(17) & CStr(row("Distance")), lines(i))
            Next
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SpeedsStoredInOptionsChangeTheTimes()
        Dim form As Form1 = OpenMainWindow()
        Try
            form.cmbStnLocations.SelectedItem = "Peninsula Stations"
            ' Sorted by distance, which the speeds do not change, so each position holds the same
            ' station in both runs.
            Dim before As Integer() = Generate(form, "100 Broadway", clsOptions.SortOptions.SortByDistance).Rows.Cast(Of DataRow).Select(AddressOf Minutes).ToArray()

            Dim options As New frmOptions
            options.Show()
            ' The mean is (30 + 30 + 30 + 15 + 15) / 5 = 24; OK stores these speeds for Form1.
            options.nudInterstate.Value = 30
            options.nudLimited.Value = 30
            options.nudOther.Value = 30
            options.nudArterial.Value = 15
            options.nudStreets.Value = 15
            options.btnOK.PerformClick()

            Dim after As Integer() = Generate(form, "100 Broadway", clsOptions.SortOptions.SortByDistance).Rows.Cast(Of DataRow).Select(AddressOf Minutes).ToArray()
            ' The mean speed falls from 48.2 to 24 mph, so every time about doubles.
            For i As Integer = 0 To 4
                ' Leaves room for whole-minute times: 7 minutes before allows 13 to 16 after.
                Assert.InRange(after(i), before(i) * 2 - 1, before(i) * 2 + 2)
            Next
        Finally
            ' Writes the defaults back even when a check fails, so later tests start from them.
            Dim reset As New clsOptions
            reset.InterstateSpeed = 65 : reset.LimitedHighwaySpeed = 60 : reset.OtherHighwaySpeed = 50
            reset.ArterialSpeed = 35 : reset.StreetSpeed = 31
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub GenerateWithoutLocationSaysSoAndNewSearchClearsAll()
        Dim form As Form1 = OpenMainWindow()
        Try
            ' With no location found yet, generating leaves the table empty and says so in the
            ' status bar.
            form.btnStnOrdering.PerformClick()
            Assert.Equal(0, form.dsStationOrdering.Tables(0).Rows.Count)
            Assert.Contains("location", form.StatusBarPanel1.Text)

            Generate(form, "Kelly Avenue", clsOptions.SortOptions.SortByTime)
            Assert.Equal(5, form.dsStationOrdering.Tables(0).Rows.Count)
            ' New Search clears the box, the matches, the text view, the status and the rows.
            form.btnNewSearch.PerformClick()
            Assert.Equal("", form.txtLocation.Text)
            Assert.Equal(0, form.cmbLocations.Items.Count)
            Assert.Equal("", form.txtStnOrdering.Text)
            Assert.Equal("", form.StatusBarPanel1.Text)
            Assert.Equal(0, form.dsStationOrdering.Tables(0).Rows.Count)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CellButtonOpensTheStationsRoute()
        Dim form As Form1 = OpenMainWindow()
        Try
            form.cmbStnLocations.SelectedItem = "Coastside Stations"
            Dim table As DataTable = Generate(form, "Palmetto", clsOptions.SortOptions.SortByStation)
            ' The second row's button in the Station column, as a user's click reports it.
            CallHidden(form.FlexGrid, "OnCellContentClick", New DataGridViewCellEventArgs(0, 1))

            ' The grid raises CellButtonClick for row 2, column 1, one past the zero-based cell,
            ' and the form keeps the window it opens in frmRoute.
            Dim route As frmRoute = CType(GetField(form, "frmRoute"), frmRoute)
            Assert.Equal("Station 41 to 2000 Palmetto Avenue, Pacifica, CA", route.Text)
            ' The route text is the row's Route column, running from Depart through Drive to
            ' Arrive and ending with a line break.
            Assert.Equal(CStr(table.Rows(1)("Route")), route.txtRoute.Text)
            Assert.StartsWith("Depart Station 41" & vbCrLf & "Drive ", route.txtRoute.Text)
            Assert.EndsWith("Arrive 2000 Palmetto Avenue, Pacifica, CA" & vbCrLf, route.txtRoute.Text)
            route.Close()
        Finally
            form.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Tag is the key plus a letter for the item's first position, a for the first, so the output
    ''' shows where each item came from.
    ''' </summary>
    Public Class Keyed
        Public Property Key As Integer
        Public Property Tag As String
    End Class

    ''' <summary>
    ''' Sorts the whole list in place, indexes 0 to Count - 1 inclusive, on the property named Key;
    ''' {3, 1, 5, 3} starts as 3a 1b 5c 3d.
    ''' </summary>
    Private Shared Function SortKeys(ByVal form As Form1, ByVal keys As Integer()) As String
        Dim list As New ArrayList
        For i As Integer = 0 To keys.Length - 1
            list.Add(New Keyed With {.Key = keys(i), .Tag = keys(i) & ChrW(97 + i)})
        Next
        CallHidden(form, "SortObjectCol", list, 0, list.Count - 1, "Key")
        Return String.Join(" ", list.Cast(Of Keyed).Select(Function(k) k.Tag))
    End Function

    <Fact>
    Public Sub SortObjectColHandlesOneItemEqualKeysAndReverseOrder()
        Dim form As Form1 = OpenMainWindow()
        Try
            Assert.Equal("7a", SortKeys(form, {7}))
            ' Equal keys are expected in their first order, here and with 3a before 3d below.
            Assert.Equal("2a 2b 2c", SortKeys(form, {2, 2, 2}))
            Assert.Equal("1e 2d 3c 4b 5a", SortKeys(form, {5, 4, 3, 2, 1}))
            Assert.Equal("1b 3a 3d 5c", SortKeys(form, {3, 1, 5, 3}))
        Finally
            form.Close()
        End Try
    End Sub
End Class

''' <summary>
''' Writes the settings that Form1Tests also read; each new clsOptions reads what is stored.
''' </summary>
Public Class OptionsTests
    <Fact>
    Public Sub OkStoresSortOrderAndSpeedsAndTheDialogReadsThemBack()
        Dim dialog As New frmOptions
        dialog.Show()
        dialog.rbStation.Checked = True
        dialog.nudInterstate.Value = 70
        dialog.nudStreets.Value = 25
        dialog.btnOK.PerformClick()

        Dim stored As New clsOptions
        Assert.Equal(clsOptions.SortOptions.SortByStation, stored.SortOption)
        Assert.Equal(70S, stored.InterstateSpeed)
        Assert.Equal(25S, stored.StreetSpeed)

        Dim reopened As New frmOptions
        reopened.Show()
        Assert.True(reopened.rbStation.Checked)
        ' A new dialog fills its boxes from the stored settings.
        Assert.Equal(70D, reopened.nudInterstate.Value)
        Assert.Equal(25D, reopened.nudStreets.Value)

        ' Reset restores the defaults in the dialog only; Cancel stores nothing.
        reopened.TabControl1.SelectedIndex = 1
        reopened.btnReset.PerformClick()
        ' The order is Interstate, Limited, Other, Arterial, Streets.
        Assert.Equal(New Decimal() {65, 60, 50, 35, 31}, New Decimal() {reopened.nudInterstate.Value, reopened.nudLimited.Value, reopened.nudOther.Value, reopened.nudArterial.Value, reopened.nudStreets.Value})
        reopened.btnCancel.PerformClick()
        Assert.Equal(70S, New clsOptions().InterstateSpeed)

        ' Puts back what this test changed; the other three speeds were stored unchanged.
        stored.SortOption = clsOptions.SortOptions.SortByTime
        stored.InterstateSpeed = 65
        stored.StreetSpeed = 31
    End Sub

    <Fact>
    Public Sub SpeedCheckRejectsValuesOutsideFiveToNinetyNine()
        Dim dialog As New frmOptions
        dialog.Show()
        Try
            Assert.True(CBool(CallHidden(dialog, "ValidateSpeeds")))
            ' 4 is below the range and 100 above it; each box gets its own error, and an untouched
            ' box gets none.
            dialog.nudStreets.Value = 4
            dialog.nudInterstate.Value = 100
            Assert.False(CBool(CallHidden(dialog, "ValidateSpeeds")))
            Assert.NotEqual("", dialog.ErrorProvider.GetError(dialog.nudStreets))
            Assert.NotEqual("", dialog.ErrorProvider.GetError(dialog.nudInterstate))
            Assert.Equal("", dialog.ErrorProvider.GetError(dialog.nudLimited))

            ' Both ends of the range pass, and a passing check clears the earlier error.
            dialog.nudStreets.Value = 5
            dialog.nudInterstate.Value = 99
            Assert.True(CBool(CallHidden(dialog, "ValidateSpeeds")))
            Assert.Equal("", dialog.ErrorProvider.GetError(dialog.nudStreets))
        Finally
            dialog.Close()
        End Try
    End Sub
End Class
