Imports System.Data.SQLite
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports Main_Frm = FlightDB.Main_Frm

''' <summary>
''' Runs FlightDB through its own entry point against a SQLite file written fresh for every test,
''' with all points on the equator. Each test drives the form through the stub map: markers are read
''' from its single overlay, and clicks are turned into pixels with the stub's projection at zoom 2,
''' centred on 0,0. The tests cover the status labels and the provider combo. They also cover how
''' clicks fill start and end, the distance shown, the Bing link and the saved screenshot. Errors
''' are checked through what errorFile.log gains during the run.
''' </summary>
Public Class FlightDBTests

    ''' <summary>
    ''' Writes Lat_Long\LatLongDB.db beside the program: tables t1 to t9 in name order, every point on
    ''' the equator, t3 without the two columns. t1 holds 0 and 22.5, t2 holds 45, the rest lie west.
    ''' </summary>
    Public Sub New()
        Dim folder = Path.Combine(StartPath, "Lat_Long")
        Directory.CreateDirectory(folder)
        Dim file = Path.Combine(folder, "LatLongDB.db")
        ' File.Delete does nothing for a missing file, so the first run needs no check. Deleting
        ' it first means each test sees only these nine tables.
        IO.File.Delete(file)
        Using connection As New SQLiteConnection("Data Source=" & file)
            connection.Open()
            ' Indexed by table − 1: t1 gets two points, t3 none, and every other table one, which
            ' makes 9 points. t3 only gets the text row added below.
            Dim points = New Double()() {({0, 22.5}), ({45.0}), New Double() {}, ({-22.5}), ({-45.0}), ({-67.5}), ({-90.0}), ({-112.5}), ({-135.0})}
            For table = 1 To 9
                Dim columns = If(table = 3, "(name TEXT)", "(latitude_value REAL, longitude_value REAL)")
                Execute(connection, $"CREATE TABLE t{table} {columns}")
                For Each lng In points(table - 1)
                    ' Latitude is fixed at 0 in the SQL, and only the longitude is passed as a
                    ' parameter.
                    Execute(connection, $"INSERT INTO t{table} VALUES (0, @value)", lng)
                Next
            Next
            Execute(connection, "INSERT INTO t3 VALUES (@value)", "no place")
        End Using
    End Sub

    Private Shared Sub Execute(connection As SQLiteConnection, sql As String, Optional value As Object = Nothing)
        Using command As New SQLiteCommand(sql, connection)
            ' A missing value means no parameter, which is how the CREATE statements run.
            If value IsNot Nothing Then command.Parameters.AddWithValue("@value", value)
            command.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function Map(form As Main_Frm) As GMapControl
        Return CType(form.Controls("GMap_Ctrl"), GMapControl)
    End Function

    Private Shared Function Status(form As Main_Frm, label As String) As String
        Return CType(form.Controls("StatusStrip1"), StatusStrip).Items(label).Text
    End Function

    Private Shared Sub Press(form As Main_Frm, button As String)
        CType(form.Controls("Panel1").Controls(button), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Clicks the map where the equator meets longitude lng, 1024 / 360 pixels a degree at zoom 2.
    ''' The window is first made one pixel larger where the map is odd, so its centre is a pixel.
    ''' </summary>
    Private Shared Sub ClickAt(form As Main_Frm, lng As Double)
        Dim control = Map(form)
        ' If the map is 601 × 400, this adds 1 to the width only, and the centre pixel becomes
        ' 301, 200.
        form.Size += New Size(control.Width Mod 2, control.Height Mod 2)
        ' 1024 / 360 pixels per degree matches the stub's 256·2^2 world. For lng 22.5 on a
        ' 600-pixel map, x = 300 + 64 = 364, which lands on the dot only if the program sets zoom
        ' 2 and leaves the centre at 0,0.
        Dim x = control.Width \ 2 + CInt(lng * 1024 / 360)
        ' OnMouseClick is protected, so it is reached through reflection. Invoking the base method
        ' still runs GMapControl's override and its hit test.
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(control, {New MouseEventArgs(MouseButtons.Left, 1, x, control.Height \ 2, 0)})
    End Sub

    <Fact>
    Public Sub StartMarksEveryPointInItsTablesColour()
        Dim mark = LogLength()
        StartProgram(Of Main_Frm)(
            Sub(form)
                Dim markers = Map(form).Overlays.Single().Markers.Cast(Of GMarkerGoogle)()
                ' Colours follow the tables that load. t3 fails and takes no colour, and after
                ' seven colours t9 starts again at red.
                Assert.Equal({"red", "red", "green", "purple", "yellow", "blue", "orange", "lightblue", "red"},
                             markers.Select(Function(marker) marker.Type.ToString()))
                ' t1's two rows come first in insert order, then t2, then t4.
                Assert.Equal({0, 22.5, 45, -22.5}, markers.Take(4).Select(Function(marker) marker.Position.Lng))
                Assert.Equal("Tables: 9", Status(form, "NumberFlights_Lbl"))
                Assert.Equal("Points: 9", Status(form, "NumberPoints_Lbl"))
            End Sub)
        ' t3 lacks the two columns, so reading it fails. That failure must be logged, not stop the
        ' start.
        Assert.Contains("Error section [ ChargeTB() ]", LogSince(mark))
    End Sub

    <Fact>
    Public Sub EachNameInTheComboSetsItsProvider()
        StartProgram(Of Main_Frm)(
            Sub(form)
                Dim combo = CType(form.Controls("Panel1").Controls("GmapProvider_Cbx"), ComboBox)
                For index = 0 To combo.Items.Count - 1
                    combo.SelectedIndex = index
                    ' Each provider's name is either the combo text itself or that text with
                    ' "_Map" added.
                    Assert.Contains(Map(form).MapProvider.Name, {combo.Items(index).ToString(), combo.Items(index) & "_Map"})
                Next
                combo.SelectedIndex = -1
                ' With nothing selected, the map falls back to Bing's road map.
                Assert.Same(GMapProviders.BingMap, Map(form).MapProvider)
                ' There are 22 entries, one for each provider the stub defines.
                Assert.Equal(22, combo.Items.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub MarkerClicksFillStartAndEndInTurn()
        StartProgram(Of Main_Frm)(
            Sub(form)
                ' Italian uses a comma as its decimal separator, yet the label must still show
                ' "22.5".
                Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
                ClickAt(form, 22.5)
                Assert.Equal("0 ~ 22.5", Status(form, "LatLong_Lbl"))
                ' Clicks alternate between start and end. 22.5 fills start, 45 fills end, and 0
                ' overwrites start, which leaves start at 0,0 and end at 0,45.
                ClickAt(form, 45)
                ClickAt(form, 0)
                Assert.Equal({"0", "0", "0", "45"}, {"LatTstart", "LonGtstart", "LatTend", "LonGtend"}.Select(Function(box) form.Controls(box).Text))
            End Sub)
    End Sub

    <Fact>
    Public Sub CalculateLengthShowsTheHaversineDistance()
        StartProgram(Of Main_Frm)(
            Sub(form)
                Using boxes As New MessageBoxes
                    ' With no points chosen yet, the button shows no box.
                    Press(form, "CalcDist_Btn")
                    Assert.Empty(boxes.Texts)
                    ClickAt(form, 0)
                    ClickAt(form, 45)
                    Press(form, "CalcDist_Btn")
                    ' 45° of longitude on the equator is π/4 × 6371 km ≈ 5003.8, shown rounded as
                    ' 5004. The part after "|" is the box's message.
                    Assert.EndsWith("|5004 Km", boxes.Texts.Single())
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub BingMapHandsTheLastClickToProcessStart()
        Dim mark = LogLength()
        StartProgram(Of Main_Frm)(
            Sub(form)
                ClickAt(form, 45)
                Press(form, "OpnBingMap_Btn")
            End Sub)
        ' The last click, at 45, goes to the browser start, which fails in the test environment
        ' and is logged under the handler's name.
        Assert.Contains("Error section [ OpnBingMap_Btn_Click() ]", LogSince(mark))
        Assert.Contains("Cannot find the specified file", LogSince(mark))
    End Sub

    <Fact>
    Public Sub ScreenShotSavesTheMapAsPng()
        ' The name is typed without ".png", yet the file must appear with that extension.
        Dim saved = Path.Combine(StartPath, "flight map")
        IO.File.Delete(saved & ".png")
        Dim size As Size
        Dim texts As List(Of String) = Nothing
        StartProgram(Of Main_Frm)(
            Sub(form)
                size = Map(form).Size
                Using boxes As New MessageBoxes, answer As New Windows.Forms.Timer With {.Interval = 100}
                    ' Types the name without .png into Mono's save dialog and presses Save.
                    AddHandler answer.Tick,
                        Sub()
                            Dim dialog = Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(f) f.Text = "Save As")
                            If dialog Is Nothing Then Return
                            answer.Stop()
                            Dim controls = dialog.Controls.Cast(Of Control)()
                            ' The file-name box is the one still holding the suggested name
                            ' "FlightDB image".
                            controls.OfType(Of ComboBox)().Single(Function(box) box.Text = "FlightDB image").Text = saved
                            controls.OfType(Of Button)().Single(Function(button) button.Text = "Save").PerformClick()
                        End Sub
                    answer.Start()
                    Press(form, "ScreenShot_Btn")
                    texts = boxes.Texts
                End Using
            End Sub)
        Assert.Contains("The picture has been saved:", texts.Single())
        Using picture = Image.FromFile(saved & ".png")
            Assert.Equal(Imaging.ImageFormat.Png, picture.RawFormat)
            ' The saved picture must have the map control's size, which ToImage takes from the
            ' control's Width and Height.
            Assert.Equal(size, picture.Size)
        End Using
    End Sub

End Class
