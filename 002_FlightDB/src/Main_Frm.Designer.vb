<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class Main_Frm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main_Frm))
        Me.GMap_Ctrl = New GMap.NET.WindowsForms.GMapControl()
        Me.GmapProvider_Cbx = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CalcDist_Btn = New System.Windows.Forms.Button()
        Me.OpnBingMap_Btn = New System.Windows.Forms.Button()
        Me.ScreenShot_Btn = New System.Windows.Forms.Button()
        Me.LatTend = New System.Windows.Forms.TextBox()
        Me.LonGtend = New System.Windows.Forms.TextBox()
        Me.LatTstart = New System.Windows.Forms.TextBox()
        Me.LonGtstart = New System.Windows.Forms.TextBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.NumberFlights_Lbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.NumberPoints_Lbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LatLong_Lbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GMap_Ctrl
        '
        Me.GMap_Ctrl.BackColor = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.GMap_Ctrl.Bearing = 0!
        Me.GMap_Ctrl.CanDragMap = True
        Me.GMap_Ctrl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GMap_Ctrl.EmptyTileColor = System.Drawing.Color.Navy
        Me.GMap_Ctrl.GrayScaleMode = False
        Me.GMap_Ctrl.HelperLineOption = GMap.NET.WindowsForms.HelperLineOptions.DontShow
        Me.GMap_Ctrl.LevelsKeepInMemory = 5
        Me.GMap_Ctrl.Location = New System.Drawing.Point(0, 27)
        Me.GMap_Ctrl.MarkersEnabled = True
        Me.GMap_Ctrl.MaxZoom = 2
        Me.GMap_Ctrl.MinZoom = 2
        Me.GMap_Ctrl.MouseWheelZoomEnabled = True
        Me.GMap_Ctrl.MouseWheelZoomType = GMap.NET.MouseWheelZoomType.MousePositionWithoutCenter
        Me.GMap_Ctrl.Name = "GMap_Ctrl"
        Me.GMap_Ctrl.NegativeMode = False
        Me.GMap_Ctrl.PolygonsEnabled = True
        Me.GMap_Ctrl.RetryLoadTile = 0
        Me.GMap_Ctrl.RoutesEnabled = True
        Me.GMap_Ctrl.ScaleMode = GMap.NET.WindowsForms.ScaleModes.[Integer]
        Me.GMap_Ctrl.SelectedAreaFillColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GMap_Ctrl.ShowTileGridLines = False
        Me.GMap_Ctrl.Size = New System.Drawing.Size(1034, 412)
        Me.GMap_Ctrl.TabIndex = 0
        Me.GMap_Ctrl.Zoom = 0R
        '
        'GmapProvider_Cbx
        '
        Me.GmapProvider_Cbx.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GmapProvider_Cbx.FormattingEnabled = True
        Me.GmapProvider_Cbx.Items.AddRange(New Object() {"BingHybridMap", "BingMap", "BingOSMap", "BingSatelliteMap", "GoogleMap", "GoogleSatelliteMap", "GoogleTerrainMap", "OpenCycleLandscapeMap", "OpenCycleMap", "OpenCycleTransportMap", "OpenSeaMapHybrid", "OpenStreet4UMap", "OpenStreetMap", "WikiMapiaMap", "CzechGeographicMap", "ArcGIS_Imagery_World_2D", "ArcGIS_StreetMap_World_2D", "ArcGIS_World_Physical", "ArcGIS_World_Shaded_Relief", "ArcGIS_World_Street", "ArcGIS_World_Terrain_Base", "ArcGIS_World_Topo"})
        Me.GmapProvider_Cbx.Location = New System.Drawing.Point(2, 2)
        Me.GmapProvider_Cbx.Name = "GmapProvider_Cbx"
        Me.GmapProvider_Cbx.Size = New System.Drawing.Size(194, 22)
        Me.GmapProvider_Cbx.TabIndex = 1
        Me.GmapProvider_Cbx.Text = "BingMap"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.CalcDist_Btn)
        Me.Panel1.Controls.Add(Me.OpnBingMap_Btn)
        Me.Panel1.Controls.Add(Me.ScreenShot_Btn)
        Me.Panel1.Controls.Add(Me.GmapProvider_Cbx)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1034, 27)
        Me.Panel1.TabIndex = 2
        '
        'CalcDist_Btn
        '
        Me.CalcDist_Btn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CalcDist_Btn.Dock = System.Windows.Forms.DockStyle.Right
        Me.CalcDist_Btn.FlatAppearance.BorderSize = 0
        Me.CalcDist_Btn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.CalcDist_Btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CalcDist_Btn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CalcDist_Btn.Location = New System.Drawing.Point(742, 0)
        Me.CalcDist_Btn.Name = "CalcDist_Btn"
        Me.CalcDist_Btn.Size = New System.Drawing.Size(131, 27)
        Me.CalcDist_Btn.TabIndex = 9
        Me.CalcDist_Btn.Text = "Calculate Length"
        Me.CalcDist_Btn.UseVisualStyleBackColor = True
        '
        'OpnBingMap_Btn
        '
        Me.OpnBingMap_Btn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OpnBingMap_Btn.Dock = System.Windows.Forms.DockStyle.Right
        Me.OpnBingMap_Btn.FlatAppearance.BorderSize = 0
        Me.OpnBingMap_Btn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.DeepSkyBlue
        Me.OpnBingMap_Btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OpnBingMap_Btn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpnBingMap_Btn.Location = New System.Drawing.Point(873, 0)
        Me.OpnBingMap_Btn.Name = "OpnBingMap_Btn"
        Me.OpnBingMap_Btn.Size = New System.Drawing.Size(69, 27)
        Me.OpnBingMap_Btn.TabIndex = 8
        Me.OpnBingMap_Btn.Text = "Bing Map"
        Me.OpnBingMap_Btn.UseVisualStyleBackColor = True
        '
        'ScreenShot_Btn
        '
        Me.ScreenShot_Btn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ScreenShot_Btn.Dock = System.Windows.Forms.DockStyle.Right
        Me.ScreenShot_Btn.FlatAppearance.BorderSize = 0
        Me.ScreenShot_Btn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.DodgerBlue
        Me.ScreenShot_Btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ScreenShot_Btn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScreenShot_Btn.Location = New System.Drawing.Point(942, 0)
        Me.ScreenShot_Btn.Name = "ScreenShot_Btn"
        Me.ScreenShot_Btn.Size = New System.Drawing.Size(92, 27)
        Me.ScreenShot_Btn.TabIndex = 7
        Me.ScreenShot_Btn.Text = "ScreenShot"
        Me.ScreenShot_Btn.UseVisualStyleBackColor = True
        '
        'LatTend
        '
        Me.LatTend.Location = New System.Drawing.Point(774, 430)
        Me.LatTend.Name = "LatTend"
        Me.LatTend.Size = New System.Drawing.Size(10, 20)
        Me.LatTend.TabIndex = 6
        Me.LatTend.Visible = False
        '
        'LonGtend
        '
        Me.LonGtend.Location = New System.Drawing.Point(790, 430)
        Me.LonGtend.Name = "LonGtend"
        Me.LonGtend.Size = New System.Drawing.Size(10, 20)
        Me.LonGtend.TabIndex = 5
        Me.LonGtend.Visible = False
        '
        'LatTstart
        '
        Me.LatTstart.Location = New System.Drawing.Point(742, 430)
        Me.LatTstart.Name = "LatTstart"
        Me.LatTstart.Size = New System.Drawing.Size(10, 20)
        Me.LatTstart.TabIndex = 3
        Me.LatTstart.Visible = False
        '
        'LonGtstart
        '
        Me.LonGtstart.Location = New System.Drawing.Point(758, 430)
        Me.LonGtstart.Name = "LonGtstart"
        Me.LonGtstart.Size = New System.Drawing.Size(10, 20)
        Me.LonGtstart.TabIndex = 4
        Me.LonGtstart.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NumberFlights_Lbl, Me.ToolStripStatusLabel1, Me.NumberPoints_Lbl, Me.ToolStripStatusLabel2, Me.LatLong_Lbl})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 439)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(1034, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 7
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'NumberFlights_Lbl
        '
        Me.NumberFlights_Lbl.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumberFlights_Lbl.Name = "NumberFlights_Lbl"
        Me.NumberFlights_Lbl.Size = New System.Drawing.Size(117, 17)
        Me.NumberFlights_Lbl.Text = "Number of Flights"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel1.Text = "|"
        '
        'NumberPoints_Lbl
        '
        Me.NumberPoints_Lbl.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumberPoints_Lbl.Name = "NumberPoints_Lbl"
        Me.NumberPoints_Lbl.Size = New System.Drawing.Size(115, 17)
        Me.NumberPoints_Lbl.Text = "Number of Points"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel2.Text = "|"
        '
        'LatLong_Lbl
        '
        Me.LatLong_Lbl.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LatLong_Lbl.Name = "LatLong_Lbl"
        Me.LatLong_Lbl.Size = New System.Drawing.Size(27, 17)
        Me.LatLong_Lbl.Text = "0.0"
        '
        'Main_Frm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1034, 461)
        Me.Controls.Add(Me.GMap_Ctrl)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.LatTend)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LatTstart)
        Me.Controls.Add(Me.LonGtend)
        Me.Controls.Add(Me.LonGtstart)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Main_Frm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FlightDB"
        Me.Panel1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GMap_Ctrl As GMap.NET.WindowsForms.GMapControl
    Friend WithEvents GmapProvider_Cbx As ComboBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents LatTstart As TextBox
    Friend WithEvents LonGtstart As TextBox
    Friend WithEvents LonGtend As TextBox
    Friend WithEvents LatTend As TextBox
    Friend WithEvents ScreenShot_Btn As Button
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents NumberPoints_Lbl As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents NumberFlights_Lbl As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents LatLong_Lbl As ToolStripStatusLabel
    Friend WithEvents OpnBingMap_Btn As Button
    Friend WithEvents CalcDist_Btn As Button
End Class
