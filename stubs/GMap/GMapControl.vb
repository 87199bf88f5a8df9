' Stand-in for GMap.NET's WinForms map control, written from FlightDB's calls. It draws no tiles:
' it paints EmptyTileColor, the provider's name and each marker as a dot placed by the Web
' Mercator projection, and raises OnMarkerClick when a dot is clicked.

Namespace Global.GMap.NET.WindowsForms

    ''' <summary>
    ''' Places everything by one Web Mercator projection around a centre that nothing here moves
    ''' from 0,0, in a world 256·2^Zoom pixels wide: at zoom 2 that is 1024 pixels, so longitude 90
    ''' lies 256 pixels right of the centre. Draw serves both OnPaint and ToImage, and clicks are
    ''' tested against the same projected dots.
    ''' </summary>
    Public Enum HelperLineOptions
        DontShow
    End Enum

    Public Enum ScaleModes
        [Integer]
    End Enum

    Public MustInherit Class GMapMarker
        Public ReadOnly Property Position As PointLatLng
        ''' <summary>The colour of the dot the control paints.</summary>
        Friend ReadOnly DotColor As Color

        Protected Sub New(position As PointLatLng, dotColor As Color)
            Me.Position = position
            Me.DotColor = dotColor
        End Sub
    End Class

    Public Class GMapOverlay
        Public ReadOnly Property Markers As New List(Of GMapMarker)

        ''' <summary>The id names the overlay; nothing here looks it up.</summary>
        Public Sub New(id As String)
        End Sub
    End Class

    Public Class GMapControl
        Inherits Control

        Private Const DotRadius As Integer = 4
        ''' <summary>The place at the centre of the control.</summary>
        Private position As New PointLatLng(0, 0)
        Private provider As GMapProvider
        Private zoomLevel As Double

        Public Event OnMarkerClick(item As GMapMarker, e As MouseEventArgs)

        ' Kept as they are set; this stand-in does not use them.
        Public Property Bearing As Single
        Public Property CanDragMap As Boolean
        Public Property GrayScaleMode As Boolean
        Public Property HelperLineOption As HelperLineOptions
        Public Property IgnoreMarkerOnMouseWheel As Boolean
        Public Property LevelsKeepInMemory As Integer
        Public Property MarkersEnabled As Boolean
        Public Property MaxZoom As Integer
        Public Property MinZoom As Integer
        Public Property MouseWheelZoomEnabled As Boolean
        Public Property MouseWheelZoomType As MouseWheelZoomType
        Public Property NegativeMode As Boolean
        Public Property PolygonsEnabled As Boolean
        Public Property RetryLoadTile As Integer
        Public Property RoutesEnabled As Boolean
        Public Property ScaleMode As ScaleModes
        Public Property SelectedAreaFillColor As Color
        Public Property ShowCenter As Boolean
        Public Property ShowTileGridLines As Boolean

        Public Property EmptyTileColor As Color = Color.Navy
        Public ReadOnly Property Manager As New GMaps
        Public ReadOnly Property Overlays As New List(Of GMapOverlay)

        Public Sub New()
            DoubleBuffered = True
        End Sub

        Public Property MapProvider As GMapProvider
            Get
                Return provider
            End Get
            Set(value As GMapProvider)
                provider = value
                Invalidate()
            End Set
        End Property

        Public Property Zoom As Double
            Get
                Return zoomLevel
            End Get
            Set(value As Double)
                ' Any value is stored and used as it is; GMap.NET's control keeps Zoom between
                ' MinZoom and MaxZoom, which this stub never reads.
                zoomLevel = value
                Invalidate()
            End Set
        End Property

        ''' <summary>There is no geocoder here: the position stays as it is.</summary>
        Public Sub SetPositionByKeywords(keys As String)
        End Sub

        Private ReadOnly Property WorldSize As Double
            Get
                Return 256 * Math.Pow(2, zoomLevel)
            End Get
        End Property

        ''' <summary>Web Mercator: the place's pixel in the whole world at the current zoom.</summary>
        Private Function ToWorld(point As PointLatLng) As PointF
            Dim sinLat = Math.Sin(point.Lat * Math.PI / 180)
            Return New PointF(CSng((point.Lng + 180) / 360 * WorldSize),
                              CSng((0.5 - Math.Log((1 + sinLat) / (1 - sinLat)) / (4 * Math.PI)) * WorldSize))
        End Function

        Private Function FromLatLngToLocal(point As PointLatLng) As PointF
            Dim world = ToWorld(point)
            Dim centre = ToWorld(position)
            Return New PointF(world.X - centre.X + Width / 2.0F, world.Y - centre.Y + Height / 2.0F)
        End Function

        Public Function FromLocalToLatLng(x As Integer, y As Integer) As PointLatLng
            Dim centre = ToWorld(position)
            Dim worldX = x - Width / 2.0 + centre.X
            Dim worldY = y - Height / 2.0 + centre.Y
            Dim mercator = Math.PI - 2 * Math.PI * worldY / WorldSize
            Return New PointLatLng(Math.Atan(Math.Sinh(mercator)) * 180 / Math.PI, worldX / WorldSize * 360 - 180)
        End Function

        Private ReadOnly Property AllMarkers As IEnumerable(Of GMapMarker)
            Get
                Return Overlays.SelectMany(Function(overlay) overlay.Markers)
            End Get
        End Property

        Private Sub Draw(graphics As Graphics)
            graphics.Clear(EmptyTileColor)
            If provider IsNot Nothing Then graphics.DrawString(provider.Name, Font, Brushes.White, 4, 4)
            For Each marker In AllMarkers
                Dim local = FromLatLngToLocal(marker.Position)
                Using brush As New SolidBrush(marker.DotColor)
                    graphics.FillEllipse(brush, local.X - DotRadius, local.Y - DotRadius, 2 * DotRadius, 2 * DotRadius)
                End Using
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Draw(e.Graphics)
            MyBase.OnPaint(e)
        End Sub

        ''' <summary>A click within a dot raises OnMarkerClick for the dot drawn last there.</summary>
        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim hit = AllMarkers.LastOrDefault(
                Function(marker)
                    Dim local = FromLatLngToLocal(marker.Position)
                    Return Math.Abs(local.X - e.X) <= DotRadius AndAlso Math.Abs(local.Y - e.Y) <= DotRadius
                End Function)
            If hit IsNot Nothing Then RaiseEvent OnMarkerClick(hit, e)
        End Sub

        Public Function ToImage() As Image
            Dim image As New Bitmap(Width, Height)
            Using graphics = System.Drawing.Graphics.FromImage(image)
                Draw(graphics)
            End Using
            Return image
        End Function

    End Class

End Namespace

Namespace Global.GMap.NET.WindowsForms.Markers

    Public Enum GMarkerGoogleType
        red
        green
        purple
        yellow
        blue
        orange
        lightblue
    End Enum

    Public Class GMarkerGoogle
        Inherits GMapMarker

        Public ReadOnly Property Type As GMarkerGoogleType

        Public Sub New(position As PointLatLng, type As GMarkerGoogleType)
            MyBase.New(position, Color.FromName(type.ToString()))
            Me.Type = type
        End Sub
    End Class

End Namespace
