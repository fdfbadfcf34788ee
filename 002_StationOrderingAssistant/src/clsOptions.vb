' Keeps the user's sort choice and road-type speeds in per-user settings through GetSetting and
' SaveSetting under the "Station Ordering Assistant" name, with the sort choice in an "Options"
' section and the speeds in a "Speeds" section. The object holds no values: each getter reads
' storage again and each setter writes straight through, so separate instances see the same
' values.
Option Explicit On

Public Class clsOptions
    'travel speeds for different types of roads
    '  (defaults are taken from the Microsoft MapPoint road minimum time analysis settings
    Public Enum SortOptions As Short
        ''' <summary>
        ''' Values start at 1 so that the getter's default "1" reads back as SortByTime.
        ''' </summary>
        SortByTime = 1
        SortByDistance = 2
        SortByStation = 3
    End Enum
    Public Property SortOption() As SortOptions
        Get
            ' When the key is absent, the default "1" is used. Stored text that isn't a whole
            ' number in Short range makes CShort throw.
            Return CShort(GetSetting("Station Ordering Assistant", "Options", "SortOption", "1"))
        End Get
        Set(ByVal Value As SortOptions)
            SaveSetting("Station Ordering Assistant", "Options", "SortOption", CStr(Value))
        End Set
    End Property

    Public Property InterstateSpeed() As Short
        Get
            ' Until a value has been saved, the string default, such as "65", is converted by
            ' CShort and returned. The other speed getters follow the same pattern.
            Return CShort(GetSetting("Station Ordering Assistant", "Speeds", "Interstate", "65"))
        End Get
        Set(ByVal Value As Short)
            SaveSetting("Station Ordering Assistant", "Speeds", "Interstate", CStr(Value))
        End Set
    End Property
    Public Property LimitedHighwaySpeed() As Short
        Get
            Return CShort(GetSetting("Station Ordering Assistant", "Speeds", "LimitedHighway", "60"))
        End Get
        Set(ByVal Value As Short)
            SaveSetting("Station Ordering Assistant", "Speeds", "LimitedHighway", CStr(Value))
        End Set
    End Property
    Public Property OtherHighwaySpeed() As Short
        Get
            Return CShort(GetSetting("Station Ordering Assistant", "Speeds", "OtherHighway", "50"))
        End Get
        Set(ByVal Value As Short)
            SaveSetting("Station Ordering Assistant", "Speeds", "OtherHighway", CStr(Value))
        End Set
    End Property
    Public Property ArterialSpeed() As Short
        Get
            Return CShort(GetSetting("Station Ordering Assistant", "Speeds", "Arterial", "35"))
        End Get
        Set(ByVal Value As Short)
            SaveSetting("Station Ordering Assistant", "Speeds", "Arterial", CStr(Value))
        End Set
    End Property
    Public Property StreetSpeed() As Short
        Get
            Return CShort(GetSetting("Station Ordering Assistant", "Speeds", "Street", "31"))
        End Get
        Set(ByVal Value As Short)
            SaveSetting("Station Ordering Assistant", "Speeds", "Street", CStr(Value))
        End Set
    End Property

End Class
