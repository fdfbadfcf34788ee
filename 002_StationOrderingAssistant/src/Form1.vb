Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices   'COMException
Imports System.Runtime.Serialization.Formatters.Binary    'Deserialize method
Imports System.IO       'Deserialize Method

Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The two buttons are wired here with AddHandler rather than a Handles clause, so deleting
        ' these lines leaves Find Location and Station Ordering doing nothing when clicked.
        AddHandler btnStnOrdering.Click, AddressOf btnStnOrdering_Click
        AddHandler btnFindLocation.Click, AddressOf btnFindLocation_Click
    End Sub

#Region " DECLARATIONS "
    ''' <summary>
    ''' Road-type speeds copied from the options object at the start of each ordering run, then
    ''' written into the active route's driver profile so every station is routed with the same
    ''' speeds.
    ''' </summary>
    Private Structure Speeds
        Dim Arterial As Short
        Dim Interstate As Short
        Dim LimitedHighway As Short
        Dim OtherHighway As Short
        Dim Street As Short
    End Structure

    ''' <summary>
    ''' One routed station: the distance and driving time from the calculated route, the joined
    ''' turn-by-turn instructions, and the name of the destination location. Items of this type fill
    ''' StationList, which is then sorted and shown.
    ''' </summary>
    Private Structure StationResults
        Dim Station As String
        Dim Distance As Double
        Dim Time As Double
        Dim Route As String
        Dim Location As String
    End Structure

    ''' <summary>
    ''' Win32 shell call used by the logo click handler to open a target with the shell's default
    ''' handler.
    ''' </summary>
    Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Int32, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Int32) As Int32

    ''' <summary>
    ''' Column widths for the plain-text view. PadRight only pads and never truncates, so a station
    ''' name of 12 or more characters pushes the time column to the right on that line.
    ''' </summary>
    Const StnPadLen As Short = 12   '012345678901 = 12 chars
    Const TimePadLen As Short = 17  '01234567890123456 = 17 chars
    Const SW_SHOWNORMAL As Short = 1

    ''' <summary>
    ''' The MapPoint instance is created in Form1_Load, and objMap is its ActiveMap; every lookup
    ''' and route in this form goes through them.
    ''' </summary>
    Private WithEvents objApp As MapPoint.ApplicationClass
    Private WithEvents objMap As MapPoint.Map
    'Matches of the last Find Location, in the order of cmbLocations
    Private objFindResults As MapPoint.FindResults
    'Declare list for stations
    Private Shared StationList As New ArrayList
    'Track the current station
    Private Shared strCurStation As String

    'Flag used to signal Cancellation
    Private Shared stopFlag As Boolean
    ''' <summary>
    ''' Shared options object whose speeds and sort choice are read each time btnStnOrdering_Click
    ''' runs. The options dialog is opened separately from the menu.
    ''' </summary>
    Private Shared objOptions As New clsOptions

    ''' <summary>
    ''' At most one route window is kept; FlexGrid_CellButtonClick disposes the previous one before
    ''' opening a new one.
    ''' </summary>
    Dim frmRoute As frmRoute

    ''' <summary>
    ''' Station set loaded from the selected .bin file: each key is a station name and its value is
    ''' the address text passed to FindResults. It stays Nothing until
    ''' cmbStnLocations_SelectedIndexChanged succeeds.
    ''' </summary>
    Private Shared Stations As Specialized.NameValueCollection

    Private Shared objTraceSwitch As TraceSwitch
#End Region

#Region " FORM METHODS "
    ''' <summary>
    ''' The order matters: the application object must exist before ActiveMap can be read, and the
    ''' station set is loaded last. A failure in either of the first two steps ends the program,
    ''' because nothing else can work without the map.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        objTraceSwitch = New TraceSwitch("Main", "Main Trace Switch")
        Trace.WriteLineIf(objTraceSwitch.TraceInfo, "Form1_Load")

        Try
            'create a reference to the MapPoint application
            objApp = New MapPoint.ApplicationClass

        Catch objException As COMException
            Trace.WriteLineIf(objTraceSwitch.TraceError, objException.ToString)
            MsgBox("This error occurs if Microsoft MapPoint 2004 is not installed.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Unable to initialize the MapPoint COM object.")
            End
        Catch objException As Exception
            Trace.WriteLineIf(objTraceSwitch.TraceError, objException.ToString)
            MsgBox(objException.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Unexpected Exception")
            End
        End Try

        Try
            'Connect to the App's ActiveMap property
            'to get to the Map object
            objMap = objApp.ActiveMap

        Catch objException As COMException
            Trace.WriteLineIf(objTraceSwitch.TraceError, objException.ToString)
            MsgBox(objException.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "MapPoint COMException")
            End
        Catch objException As Exception
            Trace.WriteLineIf(objTraceSwitch.TraceError, objException.ToString)
            MsgBox(objException.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Unexpected Exception")
            End
        End Try

        Try
            ' Filling cmbStnLocations and selecting its first item raises SelectedIndexChanged,
            ' which deserializes that station set into Stations before the user can click
            ' anything.
            GetStationLocationSet()

        Catch objException As Exception
            Trace.WriteLineIf(objTraceSwitch.TraceError, objException.ToString)
            MsgBox(objException.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Unexpected Exception")
            Me.Close()
        End Try

        'Set the minimum size of the form to the current size
        'so the sizer will work properly
        Me.MinimumSize = Me.Size

        'Set the tooltip for various controls
        ToolTip.SetToolTip(Me.txtLocation, "Enter location as '123 Main Street, Half Moon Bay, CA'")
        ToolTip.SetToolTip(Me.btnFindLocation, "Click to find the entered location")
        ToolTip.SetToolTip(Me.cmbLocations, "Select the correct location")
        ToolTip.SetToolTip(Me.btnStnOrdering, "Click to begin calculating station ordering")
        ToolTip.SetToolTip(Me.txtStnOrdering, "Station ordering outout")
        ToolTip.SetToolTip(Me.btnCopyToClipboard, "Click to copy station ordering to clipboard")
        ToolTip.SetToolTip(Me.btnNewSearch, "Click to clear all fields")
        ToolTip.SetToolTip(Me.cmbStnLocations, "Click to select a Station Ordering file")

        'Default to the Grid view
        Me.txtStnOrdering.Visible = False
        Me.FlexGrid.Visible = True
        mnuGrid.Checked = True

        'Assign the dataset to the grid
        Me.FlexGrid.DataSource = Me.dsStationOrdering
        'and member
        Me.FlexGrid.DataMember = "StationOrdering"
        Dim iColWidth As Int32
        'Set column width
        iColWidth = CInt(Int((Me.FlexGrid.Width - 20) / 3))
        ' Column 0 is the grid's fixed row-header column, so the data columns start at 1: Station,
        ' Time and Distance, then the hidden Route and Location in 4 and 5.
        Me.FlexGrid.Cols.Item(0).Width = 15
        Me.FlexGrid.Cols.Item(1).Width = iColWidth
        Me.FlexGrid.Cols.Item(2).Width = iColWidth
        Me.FlexGrid.Cols.Item(3).Width = iColWidth
        'Hide the Route and Location fields
        Me.FlexGrid.Cols(4).Visible = False
        Me.FlexGrid.Cols(5).Visible = False

    End Sub

    ''' <summary>
    ''' Lists every *.bin file in the current directory as a selectable station set, with the
    ''' extension removed. If there are none, or anything fails, the program ends, since ordering
    ''' needs a station set.
    ''' </summary>
    Private Sub GetStationLocationSet()
        Trace.WriteLineIf(objTraceSwitch.TraceInfo, "GetStationLocationSet")

        Dim intI As Short
        ' Starts with room for 26 names. The array only grows one slot at a time when the loop
        ' runs past its upper bound.
        Dim strFilename(25) As String

        Try
            'Initialize intI over array
            intI = 0
            'Initialize to first file found
            strFilename(intI) = Dir(CurDir() & "\*.bin", FileAttribute.Normal)
            If strFilename(intI) = "" Then
                MsgBox("Unable to locate any Station Ordering Set Files, possible incomplete installation.", MsgBoxStyle.Critical)
                End
            End If
            Do While strFilename(intI) <> ""
                ' Replace removes every ".bin" in the name, not just the trailing extension. The
                ' selection handler appends ".bin" again to build the path.
                Me.cmbStnLocations.Items.Add(strFilename(intI).Replace(".bin", ""))
                intI += 1S
                If intI > UBound(strFilename) Then ReDim Preserve strFilename(intI)
                ' Dir with no arguments continues the enumeration begun above and returns an empty
                ' string when no files remain, which ends the loop.
                strFilename(intI) = Dir()
            Loop
            ' Setting the index raises cmbStnLocations_SelectedIndexChanged, which loads the first
            ' station set.
            cmbStnLocations.SelectedIndex = 0
        Catch objException As Exception
            Trace.WriteLineIf(objTraceSwitch.TraceError, objException.ToString)
            MsgBox(objException.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Unexpected Exception")
            End
        End Try
    End Sub

    ''' <summary>
    ''' Releases the route window reference and shuts down MapPoint, but only for the instance this
    ''' program controls.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Trace.WriteLineIf(objTraceSwitch.TraceInfo, "Form1_Closing")

        'Make sure the route form is closed
        If Not Me.frmRoute Is Nothing Then
            Me.frmRoute = Nothing
        End If

        If Not (objApp Is Nothing) Then
            ' UserControl is False when MapPoint was started by automation rather than by the
            ' user, so a MapPoint window the user owns is left running.
            If objApp.UserControl = False Then
                'Mark the map as saved since we rebuild it at startup to avoid
                'the prompt to save the map
                objMap.Saved = True
                'Quit the application
                objApp.Quit()
                objApp = Nothing
            End If
        End If
    End Sub

    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Trace.WriteLineIf(objTraceSwitch.TraceInfo, "Form1_Closed")
        Dim p As Process

        ' Matches every process named MapPoint that has no main window title, not only the one
        ' this form started.
        For Each p In Process.GetProcesses()
            If p.ProcessName = "MapPoint" And p.MainWindowTitle = "" Then
                'clean up MapPoint processes left behind by COM interop
                Trace.WriteLineIf(objTraceSwitch.TraceInfo, "Killing process " & p.ProcessName & " - " & p.MainWindowTitle & " - " & p.Handle.ToString)
                p.Kill()
            End If
        Next
    End Sub
#End Region

#Region " PRIVATE METHODS "
    ''' <summary>
    ''' Sorts List in place over the indexes min..max, in ascending order of the member named
    ''' propName, which each item's value is read through with late-bound CallByName. Each pass of
    ''' the outer loop moves out-of-order items forward, then backward, and narrows the range to
    ''' what is still unsorted.
    ''' </summary>
    Private Sub SortObjectCol(ByVal List As ArrayList, ByVal min As Integer, ByVal max As Integer, ByVal propName As String)
        Trace.WriteLineIf(objTraceSwitch.TraceInfo, "SortObjectCol")

        Dim pivot As Integer, from As Integer, dst As Integer, t As Object
        ' A pass that moves nothing leaves pivot at min - 1, so max becomes min - 2, the backward
        ' loop is skipped, min stays the same and the loop ends. A count of 0 or 1 (max of -1 or
        ' 0) never enters the loop.
        Do While min < max
            pivot = min - 1
            'Check for greater items from left and put to the right
            For from = min + 1 To max
                ' When a neighbour pair is out of order, the larger item t is carried right, and
                ' the items after it shift left until one is greater than or equal to t. pivot
                ' records where t landed, and the scan resumes after that point.
                If CallByName(List(from - 1), propName, CallType.Get) > CallByName(List(from), propName, CallType.Get) Then
                    t = List(from - 1)
                    For dst = from To max
                        List(dst - 1) = List(dst)
                        If CallByName(List(dst), propName, CallType.Get) >= CallByName(t, propName, CallType.Get) Then Exit For
                    Next
                    List(dst - 1) = t
                    pivot = dst - 1
                    from = dst
                End If
            Next
            ' Items after the last placement are already in their final order, so the range is cut
            ' just before pivot. pivot is then reset for the backward pass.
            max = pivot - 1
            pivot = max + 1
            'Check for smaller items from right and put to the left
            For from = max - 1 To min Step -1
                ' Mirror of the forward pass: a smaller item is carried left until an item less
                ' than or equal to it is found, and min is then raised past the last placement.
                If CallByName(List(from + 1), propName, CallType.Get) < CallByName(List(from), propName, CallType.Get) Then
                    t = List(from + 1)
                    For dst = from To min Step -1
                        List(dst + 1) = List(dst)
                        If CallByName(List(dst), propName, CallType.Get) <= CallByName(t, propName, CallType.Get) Then Exit For
                    Next
                    List(dst + 1) = t
                    pivot = dst + 1
                    from = dst
                End If
            Next
            min = pivot + 1
        Loop
    End Sub
#End Region

#Region " EVENT HANDLERS "
    ''' <summary>
    ''' Geocodes the typed text and lists the matches. objFindResults is kept so the ordering step
    ''' can map the combo's selection back to a MapPoint location.
    ''' </summary>
    Private Sub btnFindLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Trace.WriteLineIf(objTraceSwitch.TraceInfo, "btnFindLocation_Click")
        Dim intI As Integer

        Try
            Me.cmbLocations.Items.Clear()
            Me.cmbLocations.Text = ""
            ' The matches are replaced on every search; the combo items are added in the same
            ' order, which keeps combo index i equal to result index i + 1.
            objFindResults = objMap.FindResults(Me.txtLocation.Text)
            For intI = 1 To objFindResults.Count
                Me.cmbLocations.Items.Add(objFindResults.Item(intI).Name)
            Next
            If objFindResults.Count > 0 Then
                Me.cmbLocations.SelectedIndex = 0
                Me.StatusBarPanel1.Text = objFindResults.Count & " location(s) found"
            Else
                Me.StatusBarPanel1.Text = "No location found for '" & Me.txtLocation.Text & "'"
            End If
        Catch objException As Exception
            Trace.WriteLineIf(objTraceSwitch.TraceError, objException.ToString)
            MsgBox(objException.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Unexpected Exception")
        End Try
    End Sub

    ''' <summary>
    ''' Routes from every station in the loaded set to the chosen location, sorts the results by the
    ''' configured key, and fills both the grid dataset and the text view.
    ''' </summary>
    Private Sub btnStnOrdering_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Trace.WriteLineIf(objTraceSwitch.TraceInfo, "btnStnOrdering_Click")
        Dim objSpeeds As Speeds
        Dim objRoute As MapPoint.Route
        Dim objLocation As MapPoint.Location
        Dim objStation As MapPoint.FindResults
        Dim objDirection As MapPoint.Direction
        Dim objResult As StationResults
        Dim strStation As String
        Dim strTime As String
        Dim strDistance As String
        Dim strSortBy As String
        Dim sbText As New System.Text.StringBuilder

        ' New Search clears the combo but not objFindResults, so the SelectedIndex check is what
        ' stops a run on stale results.
        If objFindResults Is Nothing OrElse Me.cmbLocations.SelectedIndex < 0 Then
            Me.StatusBarPanel1.Text = "Find and select a location first"
            Exit Sub
        End If

        Try
            Me.Cursor = Cursors.WaitCursor
            stopFlag = False
            ' FindResults is indexed from 1 while the combo is indexed from 0.
            objLocation = objFindResults.Item(Me.cmbLocations.SelectedIndex + 1)

            'Route with the speeds set in Options
            With objSpeeds
                .Interstate = objOptions.InterstateSpeed
                .LimitedHighway = objOptions.LimitedHighwaySpeed
                .OtherHighway = objOptions.OtherHighwaySpeed
                .Arterial = objOptions.ArterialSpeed
                .Street = objOptions.StreetSpeed
            End With
            ' The map's single active route is reused for every station; its driver profile speeds
            ' apply to each Calculate below.
            objRoute = objMap.ActiveRoute
            With objRoute.DriverProfile
                .Speed(MapPoint.GeoRoadType.geoRoadInterstate) = objSpeeds.Interstate
                .Speed(MapPoint.GeoRoadType.geoRoadLimitedAccess) = objSpeeds.LimitedHighway
                .Speed(MapPoint.GeoRoadType.geoRoadOtherHighway) = objSpeeds.OtherHighway
                .Speed(MapPoint.GeoRoadType.geoRoadArterial) = objSpeeds.Arterial
                .Speed(MapPoint.GeoRoadType.geoRoadStreet) = objSpeeds.Street
            End With

            'Route each station to the location
            StationList.Clear()
            ' A station whose address cannot be found is traced and skipped, so the output can
            ' have fewer rows than the set. stopFlag is reset above and checked before each
            ' station.
            For Each strStation In Stations.AllKeys
                If stopFlag Then Exit For
                strCurStation = strStation
                Me.StatusBarPanel1.Text = "Routing " & strCurStation
                objStation = objMap.FindResults(Stations(strCurStation))
                If objStation.Count = 0 Then
                    Trace.WriteLineIf(objTraceSwitch.TraceWarning, "Station address not found: " & strCurStation)
                    Continue For
                End If
                ' Clearing drops the previous station's waypoints so that each route has exactly
                ' two: the station's first address match, then the chosen location.
                objRoute.Clear()
                objRoute.Waypoints.Add(objStation.Item(1), strCurStation)
                objRoute.Waypoints.Add(objLocation, objLocation.Name)
                objRoute.Calculate()

                objResult = New StationResults
                objResult.Station = strCurStation
                objResult.Distance = objRoute.Distance
                objResult.Time = objRoute.DrivingTime
                objResult.Route = ""
                For Each objDirection In objRoute.Directions
                    objResult.Route &= objDirection.Instruction & vbCrLf
                Next
                objResult.Location = objLocation.Name
                StationList.Add(objResult)
            Next

            ' Any value other than distance or station sorts by driving time. The string must
            ' match a StationResults member name, because SortObjectCol reads items by that name.
            Select Case objOptions.SortOption
                Case clsOptions.SortOptions.SortByDistance
                    strSortBy = "Distance"
                Case clsOptions.SortOptions.SortByStation
                    strSortBy = "Station"
                Case Else
                    strSortBy = "Time"
            End Select
            ' With no routed stations, max is -1 and the sort does nothing.
            SortObjectCol(StationList, 0, StationList.Count - 1, strSortBy)

            'Show the ordering in the grid and as text
            Me.dsStationOrdering.Clear()
            For Each objResult In StationList
                ' DrivingTime is treated as a fraction of a day. For example, 0.0125 × 24 × 60 =
                ' 18, shown as "18 min".
                strTime = CStr(Math.Round(objResult.Time * 24 * 60)) & " min"
                strDistance = Format(objResult.Distance, "0.0") & " miles"
                ' The values go in the dataset's column order: Station, Time, Distance, Route,
                ' Location. The grid hides Route and Location, and the cell-button handler reads
                ' them by index.
                Me.dtStationOrdering.Rows.Add(objResult.Station, strTime, strDistance, objResult.Route, objResult.Location)
                sbText.Append(objResult.Station.PadRight(StnPadLen) & strTime.PadRight(TimePadLen) & strDistance & vbCrLf)
            Next
            Me.txtStnOrdering.Text = sbText.ToString
            Me.StatusBarPanel1.Text = "Station ordering to " & objLocation.Name
        Catch objException As Exception
            Trace.WriteLineIf(objTraceSwitch.TraceError, objException.ToString)
            MsgBox(objException.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Unexpected Exception")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnCopyToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyToClipboard.Click
        Trace.WriteLineIf(objTraceSwitch.TraceInfo, "btnCopyToClipboard")
        'copy the station ordering to the clipboard

        Try
            Clipboard.SetDataObject(txtStnOrdering.Text)
        Catch objException As Exception
            Trace.WriteLineIf(objTraceSwitch.TraceError, objException.ToString)
            MsgBox(objException.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Unexpected Exception")
        End Try

    End Sub

    ''' <summary>
    ''' Resets the inputs and output, but leaves the loaded station set and objFindResults in place.
    ''' </summary>
    Private Sub btnNewSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewSearch.Click
        Me.txtLocation.Text = ""
        Me.cmbLocations.Items.Clear()
        Me.cmbLocations.Text = ""
        Me.txtStnOrdering.Text = ""
        Me.StatusBarPanel1.Text = ""
        Me.dsStationOrdering.Clear()
        Me.txtLocation.Focus()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub mnuOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOptions.Click
        Dim frmNew As New frmOptions
        frmNew.ShowDialog()
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim frmNew As New frmAbout()
        frmNew.ShowDialog()
    End Sub

    Private Sub mnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Opens the fixed address in a normal window with the shell's default handler.
    ''' </summary>
    Private Sub PictureBoxLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lng As Int32
        lng = ShellExecute(0, "open", "http://www.product-site.example", vbNullString, "c:\", SW_SHOWNORMAL)
    End Sub

    ''' <summary>
    ''' Loads the selected station set into Stations by binary deserialization. Any failure,
    ''' including a file that is not a NameValueCollection, shows the error and closes the form.
    ''' </summary>
    Private Sub cmbStnLocations_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStnLocations.SelectedIndexChanged
        Dim bf As BinaryFormatter
        Dim s As Stream

        Try
            bf = New BinaryFormatter
            ' The binder takes part in resolving the type names read from the stream during
            ' Deserialize.
            bf.Binder = New StationSetBinder
            ' The path is relative, so it depends on the current directory being the same one
            ' GetStationLocationSet searched.
            s = File.Open(cmbStnLocations.SelectedItem & ".bin", FileMode.Open, FileAccess.Read)
            Stations = DirectCast(bf.Deserialize(s), Specialized.NameValueCollection)
            s.Close()

        Catch objException As Exception
            ' s is still Nothing if File.Open itself failed, which is why it is checked before
            ' closing.
            If Not s Is Nothing Then s.Close()
            Trace.WriteLineIf(objTraceSwitch.TraceError, objException.ToString)
            MsgBox(objException.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Unexpected Exception during Deserialize")
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' The text view and the grid show the same ordering; only visibility and the menu check marks
    ''' change.
    ''' </summary>
    Private Sub mnuText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuText.Click
        'Normal which is a text view
        Me.txtStnOrdering.Visible = True
        Me.FlexGrid.Visible = False
        mnuText.Checked = True
        mnuGrid.Checked = False
    End Sub

    Private Sub mnuGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGrid.Click
        'Grid view
        Me.txtStnOrdering.Visible = False
        Me.FlexGrid.Visible = True
        mnuText.Checked = False
        mnuGrid.Checked = True
    End Sub

    ''' <summary>
    ''' Shows the route instructions for the clicked grid row in a fresh route window.
    ''' </summary>
    Private Sub FlexGrid_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlexGrid.CellButtonClick
        Dim strPrompt As String
        Dim strRoute As String

        ' Grid row 0 is the header, so grid row n maps to dataset row n - 1. Dataset columns 0, 4
        ' and 3 hold the station, the location and the route text.
        strPrompt = dsStationOrdering.Tables(0).Rows(e.Row - 1)(0) & " to " & dsStationOrdering.Tables(0).Rows(e.Row - 1)(4)
        strRoute = CStr(dsStationOrdering.Tables(0).Rows(e.Row - 1)(3))

        ' The old window is hidden and disposed first so that only one route window is ever open.
        If Not frmRoute Is Nothing Then
            frmRoute.Visible = False
            frmRoute.Dispose()
            frmRoute = Nothing
        End If

        frmRoute = New frmRoute(strPrompt, strRoute)
        frmRoute.Visible = True

    End Sub
#End Region

End Class
