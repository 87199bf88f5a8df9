' Stand-in for GMap.NET's core types, written from FlightDB's calls: a point, the access mode the
' program sets, and the named map providers. No tile server can be reached here.

Namespace Global.GMap.NET

    ''' <summary>
    ''' Reduces the map library's core to plain data: a latitude/longitude pair, enums with the one
    ''' value FlightDB sets, a manager that only stores its mode, and providers that hold only a
    ''' name, so choosing one loads no tiles.
    ''' </summary>
    Public Structure PointLatLng
        Public Property Lat As Double
        Public Property Lng As Double

        Public Sub New(lat As Double, lng As Double)
            Me.Lat = lat
            Me.Lng = lng
        End Sub
    End Structure

    Public Enum AccessMode
        ServerOnly
    End Enum

    Public Enum MouseWheelZoomType
        MousePositionWithoutCenter
    End Enum

    ''' <summary>The tile manager: it only keeps the mode it is given.</summary>
    Public Class GMaps
        Public Property Mode As AccessMode
    End Class

End Namespace

Namespace Global.GMap.NET.MapProviders

    Public Class GMapProvider
        Public ReadOnly Property Name As String

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public NotInheritable Class GMapProviders
        Public Shared ReadOnly BingHybridMap As New GMapProvider("BingHybridMap")
        Public Shared ReadOnly BingMap As New GMapProvider("BingMap")
        Public Shared ReadOnly BingOSMap As New GMapProvider("BingOSMap")
        Public Shared ReadOnly BingSatelliteMap As New GMapProvider("BingSatelliteMap")
        Public Shared ReadOnly GoogleMap As New GMapProvider("GoogleMap")
        Public Shared ReadOnly GoogleSatelliteMap As New GMapProvider("GoogleSatelliteMap")
        Public Shared ReadOnly GoogleTerrainMap As New GMapProvider("GoogleTerrainMap")
        Public Shared ReadOnly OpenCycleLandscapeMap As New GMapProvider("OpenCycleLandscapeMap")
        Public Shared ReadOnly OpenCycleMap As New GMapProvider("OpenCycleMap")
        Public Shared ReadOnly OpenCycleTransportMap As New GMapProvider("OpenCycleTransportMap")
        Public Shared ReadOnly OpenSeaMapHybrid As New GMapProvider("OpenSeaMapHybrid")
        Public Shared ReadOnly OpenStreet4UMap As New GMapProvider("OpenStreet4UMap")
        Public Shared ReadOnly OpenStreetMap As New GMapProvider("OpenStreetMap")
        Public Shared ReadOnly WikiMapiaMap As New GMapProvider("WikiMapiaMap")
        Public Shared ReadOnly CzechGeographicMap As New GMapProvider("CzechGeographicMap")
        Public Shared ReadOnly ArcGIS_Imagery_World_2D_Map As New GMapProvider("ArcGIS_Imagery_World_2D_Map")
        Public Shared ReadOnly ArcGIS_StreetMap_World_2D_Map As New GMapProvider("ArcGIS_StreetMap_World_2D_Map")
        Public Shared ReadOnly ArcGIS_World_Physical_Map As New GMapProvider("ArcGIS_World_Physical_Map")
        Public Shared ReadOnly ArcGIS_World_Shaded_Relief_Map As New GMapProvider("ArcGIS_World_Shaded_Relief_Map")
        Public Shared ReadOnly ArcGIS_World_Street_Map As New GMapProvider("ArcGIS_World_Street_Map")
        Public Shared ReadOnly ArcGIS_World_Terrain_Base_Map As New GMapProvider("ArcGIS_World_Terrain_Base_Map")
        Public Shared ReadOnly ArcGIS_World_Topo_Map As New GMapProvider("ArcGIS_World_Topo_Map")
    End Class

End Namespace
