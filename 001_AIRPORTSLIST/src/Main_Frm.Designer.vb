<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Main_Frm
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main_Frm))
        Me.Main_Mnu = New System.Windows.Forms.ToolStrip()
        Me.ListSelect_Mnu = New System.Windows.Forms.ToolStripDropDownButton()
        Me.OpenFlightDATA_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OurairportDATA_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FrequenciesDATA_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.RunwaysDATA_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.RegionsDATA_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.NavaidsDATA_Mnu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.Search_Mnu = New System.Windows.Forms.ToolStripButton()
        Me.AirportSearch_Txt = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpnBingMaps_Mnu = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpnWikipedia_Btn = New System.Windows.Forms.ToolStripButton()
        Me.Main_Mnu.SuspendLayout()
        Me.SuspendLayout()
        '
        'Main_Mnu
        '
        Me.Main_Mnu.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(34, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.Main_Mnu.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Main_Mnu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Main_Mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListSelect_Mnu, Me.ToolStripSeparator7, Me.Search_Mnu, Me.AirportSearch_Txt, Me.ToolStripSeparator6, Me.OpnBingMaps_Mnu, Me.ToolStripSeparator8, Me.OpnWikipedia_Btn})
        Me.Main_Mnu.Location = New System.Drawing.Point(0, 0)
        Me.Main_Mnu.Name = "Main_Mnu"
        Me.Main_Mnu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.Main_Mnu.Size = New System.Drawing.Size(800, 25)
        Me.Main_Mnu.TabIndex = 0
        Me.Main_Mnu.Text = "ToolStrip1"
        '
        'ListSelect_Mnu
        '
        Me.ListSelect_Mnu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ListSelect_Mnu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenFlightDATA_Mnu, Me.ToolStripSeparator1, Me.OurairportDATA_Mnu, Me.ToolStripSeparator2, Me.FrequenciesDATA_Mnu, Me.ToolStripSeparator3, Me.RunwaysDATA_Mnu, Me.ToolStripSeparator4, Me.RegionsDATA_Mnu, Me.ToolStripSeparator5, Me.NavaidsDATA_Mnu})
        Me.ListSelect_Mnu.ForeColor = System.Drawing.Color.Lime
        Me.ListSelect_Mnu.Image = CType(resources.GetObject("ListSelect_Mnu.Image"), System.Drawing.Image)
        Me.ListSelect_Mnu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ListSelect_Mnu.Name = "ListSelect_Mnu"
        Me.ListSelect_Mnu.Size = New System.Drawing.Size(84, 22)
        Me.ListSelect_Mnu.Text = "Select List"
        '
        'OpenFlightDATA_Mnu
        '
        Me.OpenFlightDATA_Mnu.Name = "OpenFlightDATA_Mnu"
        Me.OpenFlightDATA_Mnu.Size = New System.Drawing.Size(534, 22)
        Me.OpenFlightDATA_Mnu.Text = "AIRPORTS | 7698 entry | charge time +4s  | source openflights.org"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(531, 6)
        '
        'OurairportDATA_Mnu
        '
        Me.OurairportDATA_Mnu.Name = "OurairportDATA_Mnu"
        Me.OurairportDATA_Mnu.Size = New System.Drawing.Size(534, 22)
        Me.OurairportDATA_Mnu.Text = "AIRPORTS | 58914 entry  | charge time +45s  | source ourairports.com"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(531, 6)
        '
        'FrequenciesDATA_Mnu
        '
        Me.FrequenciesDATA_Mnu.Name = "FrequenciesDATA_Mnu"
        Me.FrequenciesDATA_Mnu.Size = New System.Drawing.Size(534, 22)
        Me.FrequenciesDATA_Mnu.Text = "FREQUENCIES | 28920 entry | charge time +12s | source ourairports.com"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(531, 6)
        '
        'RunwaysDATA_Mnu
        '
        Me.RunwaysDATA_Mnu.Name = "RunwaysDATA_Mnu"
        Me.RunwaysDATA_Mnu.Size = New System.Drawing.Size(534, 22)
        Me.RunwaysDATA_Mnu.Text = "RUNWAYS | 41729 entry | charge time +33s | source ourairports.com"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(531, 6)
        '
        'RegionsDATA_Mnu
        '
        Me.RegionsDATA_Mnu.Name = "RegionsDATA_Mnu"
        Me.RegionsDATA_Mnu.Size = New System.Drawing.Size(534, 22)
        Me.RegionsDATA_Mnu.Text = "REGIONS | 3963 entry | charge time +2s | source ourairports.com"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(531, 6)
        '
        'NavaidsDATA_Mnu
        '
        Me.NavaidsDATA_Mnu.Name = "NavaidsDATA_Mnu"
        Me.NavaidsDATA_Mnu.Size = New System.Drawing.Size(534, 22)
        Me.NavaidsDATA_Mnu.Text = "NAVAIDS | 11021 entry | charge time +8s | source ourairports.com"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'Search_Mnu
        '
        Me.Search_Mnu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Search_Mnu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Search_Mnu.Image = CType(resources.GetObject("Search_Mnu.Image"), System.Drawing.Image)
        Me.Search_Mnu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Search_Mnu.Name = "Search_Mnu"
        Me.Search_Mnu.Size = New System.Drawing.Size(54, 22)
        Me.Search_Mnu.Text = "Search"
        '
        'AirportSearch_Txt
        '
        Me.AirportSearch_Txt.AutoSize = False
        Me.AirportSearch_Txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.AirportSearch_Txt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.AirportSearch_Txt.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.AirportSearch_Txt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AirportSearch_Txt.ForeColor = System.Drawing.Color.White
        Me.AirportSearch_Txt.Name = "AirportSearch_Txt"
        Me.AirportSearch_Txt.Size = New System.Drawing.Size(100, 25)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'OpnBingMaps_Mnu
        '
        Me.OpnBingMaps_Mnu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.OpnBingMaps_Mnu.Enabled = False
        Me.OpnBingMaps_Mnu.ForeColor = System.Drawing.Color.DodgerBlue
        Me.OpnBingMaps_Mnu.Image = CType(resources.GetObject("OpnBingMaps_Mnu.Image"), System.Drawing.Image)
        Me.OpnBingMaps_Mnu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpnBingMaps_Mnu.Name = "OpnBingMaps_Mnu"
        Me.OpnBingMaps_Mnu.Size = New System.Drawing.Size(113, 22)
        Me.OpnBingMaps_Mnu.Text = "Open Bing Maps"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'OpnWikipedia_Btn
        '
        Me.OpnWikipedia_Btn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.OpnWikipedia_Btn.Enabled = False
        Me.OpnWikipedia_Btn.ForeColor = System.Drawing.Color.Gold
        Me.OpnWikipedia_Btn.Image = CType(resources.GetObject("OpnWikipedia_Btn.Image"), System.Drawing.Image)
        Me.OpnWikipedia_Btn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpnWikipedia_Btn.Name = "OpnWikipedia_Btn"
        Me.OpnWikipedia_Btn.Size = New System.Drawing.Size(72, 22)
        Me.OpnWikipedia_Btn.Text = "Wikipedia"
        '
        'Main_Frm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(28, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.Main_Mnu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Main_Frm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "List"
        Me.Main_Mnu.ResumeLayout(False)
        Me.Main_Mnu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Main_Mnu As ToolStrip
    Friend WithEvents Search_Mnu As ToolStripButton
    Friend WithEvents ListSelect_Mnu As ToolStripDropDownButton
    Friend WithEvents OpenFlightDATA_Mnu As ToolStripMenuItem
    Friend WithEvents AirportSearch_Txt As ToolStripTextBox
    Friend WithEvents OurairportDATA_Mnu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents FrequenciesDATA_Mnu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents RunwaysDATA_Mnu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents RegionsDATA_Mnu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents NavaidsDATA_Mnu As ToolStripMenuItem
    Friend WithEvents OpnBingMaps_Mnu As ToolStripButton
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents OpnWikipedia_Btn As ToolStripButton
End Class
