' Plain stand-in for the mapping program's object model (the program itself can't be had here).
' Finding looks a name up, case-insensitively, in the small gazetteer file beside the program;
' a route's distance is the great-circle distance along its waypoints and its driving time that
' distance at the mean of the driver profile's five road speeds.
Imports System.IO

Public Enum GeoRoadType
    geoRoadInterstate = 1
    geoRoadLimitedAccess = 2
    geoRoadOtherHighway = 3
    geoRoadArterial = 4
    geoRoadStreet = 5
End Enum

Public Class ApplicationClass
    Public Property ActiveMap As New Map
    Public Property UserControl As Boolean

    ''' <summary>
    ''' Quit here only drops the active map, so any later use of ActiveMap fails on Nothing; the
    ''' mapping program's own Quit closes the application.
    ''' </summary>
    Public Sub Quit()
        ActiveMap = Nothing
    End Sub
End Class

Public Class Map
    Public Property Saved As Boolean = True
    Public ReadOnly Property ActiveRoute As New Route

    Public Function FindResults(ByVal Name As String) As FindResults
        Dim matches As New List(Of Location)
        Dim text As String = Trim(Name)
        If text <> "" Then
            Dim gazetteer As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "gazetteer.txt")
            For Each line As String In File.ReadAllLines(gazetteer)
                Dim fields() As String = line.Split("|"c)
                If fields.Length = 3 AndAlso fields(0).IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0 Then
                    matches.Add(New Location(fields(0), Val(fields(1)), Val(fields(2))))
                End If
            Next
        End If
        Return New FindResults(matches)
    End Function
End Class

Public Class Location
    Public ReadOnly Property Name As String
    Public ReadOnly Property Latitude As Double
    Public ReadOnly Property Longitude As Double

    Public Sub New(ByVal name As String, ByVal latitude As Double, ByVal longitude As Double)
        Me.Name = name
        Me.Latitude = latitude
        Me.Longitude = longitude
    End Sub
End Class

Public Class FindResults
    Private ReadOnly matches As List(Of Location)

    Friend Sub New(ByVal matches As List(Of Location))
        Me.matches = matches
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return matches.Count
        End Get
    End Property

    ' 1-based, as in the mapping program's collections.
    Public Function Item(ByVal Index As Integer) As Location
        Return matches(Index - 1)
    End Function
End Class

Public Class Waypoint
    Public ReadOnly Property Location As Location
    Public ReadOnly Property Name As String

    Friend Sub New(ByVal location As Location, ByVal name As String)
        Me.Location = location
        Me.Name = name
    End Sub
End Class

Public Class Waypoints
    Inherits List(Of Waypoint)

    Public Overloads Function Add(ByVal Anchor As Location, Optional ByVal Name As String = "") As Waypoint
        Dim point As New Waypoint(Anchor, If(Name = "", Anchor.Name, Name))
        MyBase.Add(point)
        Return point
    End Function
End Class

Public Class Direction
    Public ReadOnly Property Instruction As String

    Friend Sub New(ByVal instruction As String)
        Me.Instruction = instruction
    End Sub
End Class

Public Class DriverProfile
    Private ReadOnly speeds As New Dictionary(Of GeoRoadType, Double) From {
        {GeoRoadType.geoRoadInterstate, 65}, {GeoRoadType.geoRoadLimitedAccess, 60},
        {GeoRoadType.geoRoadOtherHighway, 50}, {GeoRoadType.geoRoadArterial, 35}, {GeoRoadType.geoRoadStreet, 31}}

    ' Miles per hour on each type of road.
    Public Property Speed(ByVal RoadType As GeoRoadType) As Double
        Get
            Return speeds(RoadType)
        End Get
        Set(ByVal value As Double)
            speeds(RoadType) = value
        End Set
    End Property

    Friend ReadOnly Property MeanSpeed As Double
        Get
            Return speeds.Values.Average()
        End Get
    End Property
End Class

Public Class Route
    Const EarthRadiusMiles As Double = 3958.8

    ''' <summary>
    ''' Waypoints and Directions are zero-based lists here, while the mapping program's own
    ''' collections count from 1, as FindResults.Item does.
    ''' </summary>
    Public ReadOnly Property Waypoints As New Waypoints
    Public ReadOnly Property DriverProfile As New DriverProfile
    Public ReadOnly Property Directions As New List(Of Direction)
    ' Miles.
    Public ReadOnly Property Distance As Double
    ' Days.
    Public ReadOnly Property DrivingTime As Double

    Public Sub Clear()
        Waypoints.Clear()
        Directions.Clear()
        _Distance = 0
        _DrivingTime = 0
    End Sub

    Public Sub Calculate()
        Directions.Clear()
        _Distance = 0
        For i As Integer = 1 To Waypoints.Count - 1
            Dim from As Waypoint = Waypoints(i - 1)
            Dim [to] As Waypoint = Waypoints(i)
            Dim miles As Double = GreatCircleMiles(from.Location, [to].Location)
            _Distance += miles
            Directions.Add(New Direction("Depart " & from.Name))
            Directions.Add(New Direction("Drive " & Format(miles, "0.0") & " miles"))
            Directions.Add(New Direction("Arrive " & [to].Name))
        Next
        _DrivingTime = _Distance / DriverProfile.MeanSpeed / 24
    End Sub

    Private Shared Function GreatCircleMiles(ByVal a As Location, ByVal b As Location) As Double
        Dim lat1 As Double = a.Latitude * Math.PI / 180, lat2 As Double = b.Latitude * Math.PI / 180
        Dim dLat As Double = lat2 - lat1, dLon As Double = (b.Longitude - a.Longitude) * Math.PI / 180
        Dim h As Double = Math.Sin(dLat / 2) ^ 2 + Math.Cos(lat1) * Math.Cos(lat2) * Math.Sin(dLon / 2) ^ 2
        Return 2 * EarthRadiusMiles * Math.Asin(Math.Min(1, Math.Sqrt(h)))
    End Function
End Class
