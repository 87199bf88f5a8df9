Imports AIRPORTS_LIST

''' <summary>
''' Checks the airport-list program's main form as a user would see it. The start tests run the
''' whole program through StartProgram, so closing it and starting it again shows what it keeps
''' between runs. The job tests instead show one Main_Frm per test and drive its toolbar with
''' PerformClick. Items are found by name on the toolbar or in the Select List drop-down, and a load
''' counts as finished once the form is enabled again. Failures are judged by what errorFile.log
''' gains between LogLength and LogSince, and by the texts MessageBoxes records.
''' </summary>
Public Class AirportsListStartTests

    ''' <summary>
    ''' The toolbar is found by its control name, and AirportsListJobTests uses this too, so
    ''' renaming Main_Mnu breaks both classes.
    ''' </summary>
    Friend Shared Function Tool(form As Main_Frm) As ToolStrip
        Return CType(form.Controls("Main_Mnu"), ToolStrip)
    End Function

    <Fact>
    Public Sub StartsWithTheDarkToolbar()
        StartProgram(Of Main_Frm)(
            Sub(form)
                Dim bar = Tool(form)
                Assert.Equal(Color.FromArgb(33, 34, 33), bar.BackColor)
                Assert.Equal("Select List", bar.Items("ListSelect_Mnu").Text)
                Assert.IsType(Of ToolStripTextBox)(bar.Items("AirportSearch_Txt"))
                Assert.Equal(100, bar.Items("AirportSearch_Txt").Bounds.Width)
                Assert.Equal("Open Bing Maps", bar.Items("OpnBingMaps_Mnu").Text)
                Assert.False(bar.Items("OpnBingMaps_Mnu").Enabled)
                Assert.False(bar.Items("OpnWikipedia_Btn").Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub RestoresTheSizeAndPlaceItWasClosedWith()
        StartProgram(Of Main_Frm)(
            Sub(form)
                ' The first run only moves the form. The second run starts fresh through the entry
                ' point, so the program has to store these bounds when it closes and apply them
                ' when it starts.
                form.Bounds = New Rectangle(61, 72, 703, 514)
            End Sub)
        StartProgram(Of Main_Frm)(
            Sub(form)
                Assert.Equal(New Rectangle(61, 72, 703, 514), form.Bounds)
            End Sub)
    End Sub

End Class

''' <summary>
''' xUnit builds a new instance for each test, so every test gets its own form and its own
''' MessageBoxes. Any box the form shows during that test is closed and its text recorded.
''' </summary>
Public Class AirportsListJobTests
    Implements IDisposable

    Private ReadOnly form As New Main_Frm
    Private ReadOnly boxes As New MessageBoxes

    Public Sub New()
        form.Show()
        ' Show returns at once, so WaitFor pumps messages until the form reports Visible before a
        ' test starts clicking.
        WaitFor(Function() form.Visible)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose as well: under Mono, Close alone can leave the form among the open forms.
        form.Close()
        form.Dispose()
        boxes.Dispose()
    End Sub

    Private Function Item(name As String) As ToolStripItem
        Dim bar = AirportsListStartTests.Tool(form)
        ' The ToolStrip collection returns Nothing for an unknown key, so If falls back to the
        ' drop-down only then. A name used in both places resolves to the toolbar item.
        Return If(bar.Items(name), CType(bar.Items("ListSelect_Mnu"), ToolStripDropDownButton).DropDownItems(name))
    End Function

    ''' <summary>Picks a list from Select List and waits until the form is enabled again.</summary>
    Private Function LoadList(menu As String) As ListView
        Item(menu).PerformClick()
        ' Loading runs while the form is disabled. A load that never re-enables it fails here once
        ' WaitFor's 20 seconds are up.
        Assert.True(WaitFor(Function() form.Enabled), "the list did not load")
        ' Single throws if a second load added another ListView instead of replacing the first.
        Return form.Controls.OfType(Of ListView)().Single()
    End Function

    ''' <summary>Clicks a toolbar button with the row whose text is rowText focused; returns what the log gained.</summary>
    Private Function ClickOnRow(list As ListView, rowText As String, button As String) As String
        ' The row is picked by focus only and nothing is selected, so the buttons have to act on
        ' the focused row.
        list.FindItemWithText(rowText).Focused = True
        Dim mark = LogLength()
        Item(button).PerformClick()
        Return LogSince(mark)
    End Function

    <Theory>
    <InlineData("OpenFlightDATA_Mnu", 11, "John F Kennedy International Airport", "1=NEW YORK;2=UNITED STATES;5=40.63980103;10=America/New_York", True, True)>
    <InlineData("OurairportDATA_Mnu", 18, "3622", "3=JOHN F KENNEDY INTERNATIONAL AIRPORT;4=40.639447;10=NEW YORK;17=Manhattan, New York City, NYC, Idlewild", True, True)>
    <InlineData("FrequenciesDATA_Mnu", 6, "59637", "2=KJFK;3=ATIS;4=KENNEDY ATIS;5=128.725", False, False)>
    <InlineData("RunwaysDATA_Mnu", 20, "245710", "5=ASP;9=40.6227;10=-73.7856;18=211;19=", True, False)>
    <InlineData("RegionsDATA_Mnu", 8, "302811", "3=(UNASSIGNED);5=IT;6=", False, True)>
    <InlineData("NavaidsDATA_Mnu", 20, "85812", "1=KENNEDY_VOR-DME_US;3=KENNEDY;7=-73.7713;19=KJFK", True, True)>
    Public Sub EachListLoadsFromItsFile(menu As String, columns As Integer, firstRow As String, cells As String, bing As Boolean, wiki As Boolean)
        Dim list = LoadList(menu)
        Assert.Equal(columns, list.Columns.Count)
        Dim rows = list.Items.Cast(Of ListViewItem)().Select(Function(row) row.Text).ToList()
        ' OrderBy is stable and sorts by current culture, so this passes only if the rows already
        ' arrive in that order of their first column.
        Assert.Equal(rows.OrderBy(Function(text) text, StringComparer.CurrentCulture), rows)
        Assert.Equal(firstRow, rows(0))
        For Each cell In cells.Split(";"c).Select(Function(pair) pair.Split("="c))
            Assert.Equal(cell(1), list.Items(0).SubItems(CInt(cell(0))).Text)
        Next
        ' For example, the Frequencies item sets the title to "List " followed by that menu item's
        ' text.
        Assert.Equal("List " & Item(menu).Text, form.Text)
        Assert.Equal(bing, Item("OpnBingMaps_Mnu").Enabled)
        Assert.Equal(wiki, Item("OpnWikipedia_Btn").Enabled)
    End Sub

    <Fact>
    Public Sub ASecondListReplacesTheFirstAndItsOptions()
        LoadList("OpenFlightDATA_Mnu")
        ' The frequencies file gives 3 rows and 6 columns. The OpenFlights columns and its enabled
        ' Bing and Wikipedia buttons must not carry over.
        Dim list = LoadList("FrequenciesDATA_Mnu")
        Assert.Equal(3, list.Items.Count)
        Assert.Equal(6, list.Columns.Count)
        Assert.Equal("LIMC", list.FindItemWithText("70518").SubItems(2).Text)
        Assert.False(Item("OpnBingMaps_Mnu").Enabled)
        Assert.False(Item("OpnWikipedia_Btn").Enabled)
    End Sub

    <Fact>
    Public Sub SearchSelectsTheLastRowWithAnEqualCell()
        Dim list = LoadList("OpenFlightDATA_Mnu")
        ' MILAN equals a whole cell, so Malpensa's row is selected, and it is the last such row if
        ' several match. MIL equals no cell, so the earlier selection must be cleared, leaving
        ' nothing selected.
        Item("AirportSearch_Txt").Text = "MILAN"
        Item("Search_Mnu").PerformClick()
        Assert.Equal("Malpensa International Airport", list.SelectedItems.Cast(Of ListViewItem)().Single().Text)
        Item("AirportSearch_Txt").Text = "MIL"
        Item("Search_Mnu").PerformClick()
        Assert.Empty(list.SelectedItems)
    End Sub

    <Fact>
    Public Sub BingMapsHandsTheRowsPlaceToProcessStart()
        Dim list = LoadList("NavaidsDATA_Mnu")
        ' No program can open the link in the test environment. The start fails, and the handler
        ' has to log the error under its own name instead of throwing.
        Dim logged = ClickOnRow(list, "90923", "OpnBingMaps_Mnu")
        Assert.Contains("Error section [ OpnBingMaps_Mnu_Click ]", logged)
        Assert.Contains("Cannot find the specified file", logged)
    End Sub

    <Fact>
    Public Sub WikipediaOpensLinksAndSearchesText()
        Dim regions = LoadList("RegionsDATA_Mnu")
        ' An empty result means the click wrote nothing to the log. The failing clicks are the
        ' ones that log, so the two boxes counted at the end come from them.
        Assert.Contains("Cannot find the specified file", ClickOnRow(regions, "303010", "OpnWikipedia_Btn"))
        Assert.Equal("", ClickOnRow(regions, "302811", "OpnWikipedia_Btn"))
        ' Only the ListView cell is changed, not the regions file, so this click sees a file: link
        ' in column 6.
        regions.FindItemWithText("303700").SubItems(6).Text = "file:///etc/hosts"
        Assert.Equal("", ClickOnRow(regions, "303700", "OpnWikipedia_Btn"))
        Dim airports = LoadList("OpenFlightDATA_Mnu")
        Assert.Contains("Cannot find the specified file", ClickOnRow(airports, "John F Kennedy International Airport", "OpnWikipedia_Btn"))
        Assert.Equal("", ClickOnRow(airports, "Port Lockroy Heliport", "OpnWikipedia_Btn"))
        Assert.Equal(2, boxes.Texts.Count)
    End Sub

    <Fact>
    Public Sub AFailingStepIsLoggedAndOffersTheLog()
        Dim mark = LogLength()
        ' No list has been loaded yet, so searching fails. The failure is logged under the click
        ' handler's name.
        Item("Search_Mnu").PerformClick()
        Assert.Contains("Error section [ Search_Mnu_Click ]", LogSince(mark))
        Dim navaids = Path.Combine(StartPath, "DATA", "navaids.csv")
        ' With navaids.csv moved away, building the list fails. The wait needs that log entry and
        ' a second box, the first box having come from the failed search.
        File.Move(navaids, navaids & ".away")
        Try
            Item("NavaidsDATA_Mnu").PerformClick()
            Assert.True(WaitFor(Function() LogSince(mark).Contains("Error section [ CreateMyListView ]") AndAlso boxes.Texts.Count = 2))
        Finally
            ' The file is moved back even if the wait fails, so later tests that load navaids
            ' still find it.
            File.Move(navaids & ".away", navaids)
        End Try
        ' Each box asks whether to open the log, and MessageBoxes closes it without answering Yes,
        ' so no log is opened.
        Assert.All(boxes.Texts, Sub(text) Assert.Contains("Open, error log file?", text))
        Assert.True(WaitFor(Function() form.Enabled), "a failed load left the form disabled")
    End Sub

    <Fact>
    Public Sub ResizingTheWindowResizesTheList()
        Dim list = LoadList("RegionsDATA_Mnu")
        form.Size = New Size(640, 420)
        ' The list keeps fixed margins to the window: 640 − 625 = 15 pixels across and 420 − 355 =
        ' 65 pixels down.
        Assert.Equal(New Size(625, 355), list.Size)
    End Sub

End Class
