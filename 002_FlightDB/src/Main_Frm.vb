' Reads every table of a SQLite database beside the executable and drops one map marker per row
' onto a GMap.NET overlay, coloring each table's markers from a cycle of seven colors. On load,
' ChargeDB lists the tables and calls ChargeTB for each one; ChargeTB adds the markers and
' advances the shared MarkerType color index and point counter. Only after every table is read
' does OpenMaps configure the map control, attach the overlay and show the counts. Clicking
' markers alternately fills start and end coordinate boxes, which the distance button feeds to a
' haversine calculation, and caught errors are appended to a log file by AlertERROR.
Imports System.Data.SQLite
Imports System.IO
Imports GMap.NET 'maps
Imports GMap.NET.WindowsForms 'maps
Imports GMap.NET.WindowsForms.Markers 'maps

Public Class Main_Frm
    ReadOnly Dir_DB As String = Application.StartupPath & "\Lat_Long\LatLongDB.db"
    ReadOnly overlayOne As New GMapOverlay("OverlayOne")
    ''' <summary>
    ''' Color index 0 to 6 for the table being read; ChargeTB advances it after a table is read, and
    ''' ChargeDB wraps it back to 0 when it reaches 7.
    ''' </summary>
    Dim MarkerType As Integer = 0
    ''' <summary>
    ''' Toggles between 0 and 1 on each marker click, so clicks alternate between filling the start
    ''' boxes and the end boxes.
    ''' </summary>
    Dim CycleValue = 0
    ''' <summary>
    ''' Integer fields set to Nothing start at 0; this one counts rows read across all tables.
    ''' </summary>
    Dim NumberPoints As Integer = Nothing
    Dim NumberFlights As Integer = Nothing
    ''' <summary>
    ''' Last clicked position, shared by the click handler and the Bing button; both are 0 until the
    ''' first marker click.
    ''' </summary>
    Dim LatT As Double
    Dim LonGt As Double
    Private Sub Main_Frm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChargeDB()
    End Sub
    Private Sub ChargeDB()
        Try
            ' End stops the whole application here, so nothing below runs when the file is
            ' missing.
            If Not File.Exists(Dir_DB) Then
                MessageBox.Show("No database exists. Play and come back later.", "FlightDB", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End
            End If
            Dim SQLconnect As New SQLiteConnection("Data Source=" & Dir_DB & ";Version=3;")
            SQLconnect.Open()

            ' Each table is treated as one flight; ORDER BY 1 sorts by name, so colors follow the
            ' alphabetical order of table names.
            Dim query = "SELECT name FROM sqlite_master WHERE type = 'table' ORDER BY 1"
            Dim command = New SQLiteCommand(query, SQLconnect)
            Dim reader = command.ExecuteReader()

            While reader.Read()
                ' Wrapping before the call means the eighth table gets index 0 again: tables one
                ' to seven are red through lightblue, the eighth is red.
                If MarkerType = 7 Then
                    MarkerType = 0
                End If
                ' ChargeTB opens its own connection and catches its own errors, so one bad table
                ' does not stop the loop.
                ChargeTB(reader("name"))
                ' Counts every listed table, including tables whose read failed inside ChargeTB.
                NumberFlights += 1
            End While
            SQLconnect.Close()
            ' Reached only if the listing finished; an exception above skips map setup entirely.
            OpenMaps()
        Catch ex As Exception
            AlertERROR("ChargeDB()", ex.Message + "--" + ex.GetType().ToString())
        End Try
    End Sub
    Private Sub ChargeTB(ByVal TableSelect As String)
        Dim SQLconnect As New SQLiteConnection("Data Source=" & Dir_DB & ";Version=3;")
        Dim command As SQLiteCommand = Nothing
        Dim reader As SQLiteDataReader = Nothing
        Try
            SQLconnect.Open()

            ' The table name is quoted as an identifier with inner double quotes doubled, so a
            ' name like a"b becomes "a""b". Each table must have latitude_value and
            ' longitude_value columns.
            Dim query As String = "select * from """ & Replace(TableSelect, """", """""") & """"
            command = New SQLiteCommand(query, SQLconnect)
            reader = command.ExecuteReader()

            While (reader.Read())
                ' Reader values are converted implicitly to Double; a NULL cell throws, leaving
                ' earlier rows' markers on the overlay and ending this table early.
                Select Case MarkerType
                    Case 0
                        'RED MARKER
                        overlayOne.Markers.Add(New GMarkerGoogle(New PointLatLng(reader("latitude_value"), reader("longitude_value")), GMarkerGoogleType.red))
                    Case 1
                        'MARKER GREEN
                        overlayOne.Markers.Add(New GMarkerGoogle(New PointLatLng(reader("latitude_value"), reader("longitude_value")), GMarkerGoogleType.green))
                    Case 2
                        'MARKER PURPLE
                        overlayOne.Markers.Add(New GMarkerGoogle(New PointLatLng(reader("latitude_value"), reader("longitude_value")), GMarkerGoogleType.purple))
                    Case 3
                        'MARKER YELLOW
                        overlayOne.Markers.Add(New GMarkerGoogle(New PointLatLng(reader("latitude_value"), reader("longitude_value")), GMarkerGoogleType.yellow))
                    Case 4
                        'MARKER BLUE
                        overlayOne.Markers.Add(New GMarkerGoogle(New PointLatLng(reader("latitude_value"), reader("longitude_value")), GMarkerGoogleType.blue))
                    Case 5
                        'MARKER ORANGE
                        overlayOne.Markers.Add(New GMarkerGoogle(New PointLatLng(reader("latitude_value"), reader("longitude_value")), GMarkerGoogleType.orange))
                    Case 6
                        'MARKER LIGHTBLUE
                        overlayOne.Markers.Add(New GMarkerGoogle(New PointLatLng(reader("latitude_value"), reader("longitude_value")), GMarkerGoogleType.lightblue))
                End Select
                ' Incremented per row, so a table that fails partway still counts the rows already
                ' added.
                NumberPoints += 1
            End While
            ' Skipped when the table throws, so a failed table does not use up a color and the
            ' next table gets it.
            MarkerType += 1
        Catch ex As Exception
            AlertERROR("ChargeTB()", ex.Message + "--" + ex.GetType().ToString())
        Finally
            ' Runs also when a table throws. The database file is released only once the reader
            ' and the command are closed before the connection.
            If reader IsNot Nothing Then reader.Close()
            If command IsNot Nothing Then command.Dispose()
            SQLconnect.Close()
        End Try
    End Sub
    Private Sub OpenMaps()
        Try
            ' Centers the map on the keyword location before the provider and zoom limits are set.
            GMap_Ctrl.SetPositionByKeywords("Paris, France")
            GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.BingSatelliteMap
            GMap_Ctrl.MinZoom = 1
            GMap_Ctrl.MaxZoom = 20
            GMap_Ctrl.Zoom = 2
            GMap_Ctrl.CanDragMap = True
            GMap_Ctrl.IgnoreMarkerOnMouseWheel = True
            ' Tiles are fetched from the server only, without the local cache.
            GMap_Ctrl.Manager.Mode = GMap.NET.AccessMode.ServerOnly
            ' Attached after all tables are loaded, so every marker is already in the overlay when
            ' it first shows.
            GMap_Ctrl.Overlays.Add(overlayOne)
            GMap_Ctrl.ShowCenter = False
            NumberPoints_Lbl.Text = "Points: " & NumberPoints
            NumberFlights_Lbl.Text = "Tables: " & NumberFlights
        Catch ex As Exception
            AlertERROR("OpenMaps()", ex.Message + "--" + ex.GetType().ToString())
        End Try
    End Sub
    Private Sub GmapProvider_Cbx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GmapProvider_Cbx.SelectedIndexChanged
        ' Each index must match the order of the combo box items; any other index, including -1
        ' for no selection, falls back to BingMap.
        Select Case GmapProvider_Cbx.SelectedIndex
            Case 0
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.BingHybridMap
            Case 1
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.BingMap
            Case 2
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.BingOSMap
            Case 3
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.BingSatelliteMap
            Case 4
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.GoogleMap
            Case 5
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.GoogleSatelliteMap
            Case 6
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.GoogleTerrainMap
            Case 7
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.OpenCycleLandscapeMap
            Case 8
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.OpenCycleMap
            Case 9
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.OpenCycleTransportMap
            Case 10
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.OpenSeaMapHybrid
            Case 11
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.OpenStreet4UMap
            Case 12
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.OpenStreetMap
            Case 13
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.WikiMapiaMap
            Case 14
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.CzechGeographicMap
            Case 15
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.ArcGIS_Imagery_World_2D_Map
            Case 16
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.ArcGIS_StreetMap_World_2D_Map
            Case 17
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.ArcGIS_World_Physical_Map
            Case 18
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.ArcGIS_World_Shaded_Relief_Map
            Case 19
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.ArcGIS_World_Street_Map
            Case 20
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.ArcGIS_World_Terrain_Base_Map
            Case 21
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.ArcGIS_World_Topo_Map
            Case Else
                GMap_Ctrl.MapProvider = GMap.NET.MapProviders.GMapProviders.BingMap
        End Select
    End Sub
    Private Sub GMap_Ctrl_OnMarkerClick(ByVal item As GMapMarker, ByVal e As MouseEventArgs) Handles GMap_Ctrl.OnMarkerClick
        Try
            ' Uses the mouse position of the click, not the marker's stored point, so the value
            ' depends on where on the icon the click landed.
            LatT = GMap_Ctrl.FromLocalToLatLng(e.X, e.Y).Lat
            LonGt = GMap_Ctrl.FromLocalToLatLng(e.X, e.Y).Lng
            LatLong_Lbl.Text = LatT & " ~ " & LonGt
            ' Swaps commas for dots for display only; the text boxes below keep the current
            ' culture's format.
            LatLong_Lbl.Text = Replace(LatLong_Lbl.Text, ",", ".")
            If CycleValue = 0 Then
                CycleValue = 1
                LatTstart.Text = LatT
                LonGtstart.Text = LonGt
            Else
                CycleValue = 0
                LatTend.Text = LatT
                LonGtend.Text = LonGt
            End If
        Catch ex As Exception
            AlertERROR("GMap_Ctrl_OnMarkerClick()", ex.Message + "--" + ex.GetType().ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Haversine great-circle distance. Example: (0,0) to (0,1) gives dLon 0.017453 rad, halfChord
    ''' 7.615e-5, angularDistance 0.017453, distance about 111.19, shown as "111 Km". There is no As
    ''' clause, so the result is returned as Object, and the only caller ignores it.
    ''' </summary>
    Private Function GetDistance(ByVal lat1 As Double, ByVal lon1 As Double, ByVal lat2 As Double, ByVal lon2 As Double)

        'Radius of the earth in km
        Dim R As Integer = 6371
        Dim dLat As Double = ToRadians(lat2 - lat1)
        Dim dLon As Double = ToRadians(lon2 - lon1)
        Dim halfChord As Double = Math.Sin(dLat / 2) * Math.Sin(dLat / 2) + Math.Cos(ToRadians(lat1)) * Math.Cos(ToRadians(lat2)) * Math.Sin(dLon / 2) * Math.Sin(dLon / 2)
        ' The atan2 form gives the central angle from halfChord; it stays well behaved when
        ' halfChord is near 0 or 1.
        Dim angularDistance As Double = 2 * Math.Atan2(Math.Sqrt(halfChord), Math.Sqrt(1 - halfChord))

        'Distance.
        Dim distance As Double = R * angularDistance

        ' Math.Round with no mode rounds halves to the even number.
        MsgBox(Convert.ToString(Math.Round(distance)) + " Km")
        Return distance
    End Function
    Private Function ToRadians(ByVal deg As Double) As Double
        Return deg * (Math.PI / 180)
    End Function
    Private Sub CalcDist_Btn_Click(sender As Object, e As EventArgs) Handles CalcDist_Btn.Click
        Try
            GetDistance(Convert.ToDouble(LatTstart.Text), Convert.ToDouble(LonGtstart.Text), Convert.ToDouble(LatTend.Text), Convert.ToDouble(LonGtend.Text))
        Catch ex As Exception
            AlertERROR("CalcDist_Btn_Click()", ex.Message + "--" + ex.GetType().ToString())
        End Try
    End Sub
    Private Sub OpnBingMap_Btn_Click(sender As Object, e As EventArgs) Handles OpnBingMap_Btn.Click
        Try
            ' Uses the last clicked point, not the start or end boxes, with dots as decimals and
            ' "~" between latitude and longitude.
            Dim coord As String = LatT & "~" & LonGt
            coord = Replace(coord, ",", ".")
            Process.Start("bingmaps:?cp=" & coord & "&lvl=14&sty=a&pit=77&hdg=0")
        Catch ex As Exception
            AlertERROR("OpnBingMap_Btn_Click()", ex.Message + "--" + ex.GetType().ToString())
        End Try
    End Sub
    Private Sub ScreenShot_Btn_Click(sender As Object, e As EventArgs) Handles ScreenShot_Btn.Click
        Using SaveFileDialog = New SaveFileDialog()
            SaveFileDialog.Filter = "PNG (*.png)|*.png"
            SaveFileDialog.FileName = "FlightDB image"
            ' Captured before the dialog opens, so the image matches the map as it was when the
            ' button was pressed; a null image ends the handler silently.
            Dim img = GMap_Ctrl.ToImage()
            If img IsNot Nothing Then
                Using img
                    If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                        Dim name = SaveFileDialog.FileName
                        ' Adds the extension when the user typed a name without it; the
                        ' confirmation below shows the dialog's name, which may lack that
                        ' extension.
                        If Not name.EndsWith(".png", StringComparison.OrdinalIgnoreCase) Then
                            name = name + ".png"
                        End If
                        img.Save(name)
                        MessageBox.Show("The picture has been saved:" & SaveFileDialog.FileName, "FlightDB", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End Using
            End If
        End Using
    End Sub
    ''' <summary>
    '''    Alert Errors
    ''' </summary>
    ''' <param name="numERROR">Section where the error occurred</param>
    ''' <param name="NotifERROR">Error notification</param>
    Function AlertERROR(ByVal numERROR As String, ByVal NotifERROR As String)
        ' Appends a framed entry with the time, the section name and the message to errorFile.log.
        ' The returned section name is ignored by every caller shown.
        Dim srError As StreamWriter
        srError = File.AppendText(System.Windows.Forms.Application.StartupPath & "\errorFile.log")
        srError.Write("----------------------------------------------------------------------------------")
        srError.WriteLine()
        srError.Write("Date: [ " & Date.Now & " ] | FlightDB")
        srError.WriteLine()
        srError.Write("Error section [ " & numERROR & " ]")
        srError.WriteLine()
        srError.Write("Error message:" & vbCrLf & NotifERROR)
        srError.WriteLine()
        srError.Write("----------------------------------------------------------------------------------")
        srError.WriteLine()
        srError.Close()
        Return numERROR
    End Function
End Class
