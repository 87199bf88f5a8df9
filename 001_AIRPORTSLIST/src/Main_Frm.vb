' Loads one of six comma-separated files from the DATA folder beside the executable into a new,
' colour-coded ListView, and lets the user search it or open the focused row in Wikipedia or Bing
' Maps. Each menu handler disables the form and resets the per-column options with LowCasereload.
' It then sets the file name, column range, uppercase flags and row indexes for the map and
' Wikipedia actions, and starts CreateMyListView on a worker thread. That thread parses the file
' into a ListView and passes it through Invoke to AddControl, which adds the headers chosen by
' numberEntryCase, places the list on the form and enables the form again. The shared fields must
' therefore be set before the thread starts. Window size and position go through My.Settings, and
' exceptions caught in Try blocks go to AlertERROR, which appends to a log file.
Imports Microsoft.VisualBasic.FileIO
Imports System.IO

Public Class Main_Frm

#Region "Declare variable"

    ''' <summary>
    ''' Signature used to marshal AddControl onto the UI thread; CreateMyListView passes
    ''' numberEntryCase through it with Invoke.
    ''' </summary>
    Delegate Sub addControlSend(ByVal listOpen As Integer)
    ''' <summary>
    ''' Each menu handler replaces this with a new thread running CreateMyListView, so it only
    ''' refers to the latest load.
    ''' </summary>
    Public ThreadCreateList As System.Threading.Thread

    ''' <summary>
    ''' listFile is appended directly to this path, so the trailing backslash is needed.
    ''' </summary>
    Private ReadOnly AppDir As String = Application.StartupPath & "\DATA\"
    ''' <summary>
    ''' A new ListView is assigned on every load; this stays Nothing until the first load has run
    ''' CreateMyListView.
    ''' </summary>
    Private airportsList As ListView

    ''' <summary>
    ''' Set to 1 once the form's window handle exists; together with handleCreateList it gates
    ''' Resize.
    ''' </summary>
    Private handleCreate As Integer = 0
    ''' <summary>
    ''' Set to 1 by AddControl after the first list is on the form and never cleared; from then on
    ''' every load disposes the current list before building the next one.
    ''' </summary>
    Private handleCreateList As Integer = 0

    ''' <summary>
    ''' File name relative to AppDir, set by the menu handler before the worker starts.
    ''' </summary>
    Private listFile As String
    ''' <summary>
    ''' valueFields is the CSV column used as each row's main text, and valueItems is the first CSV
    ''' column added as a subitem. Subitems then run up to the column number passed to the thread.
    ''' </summary>
    Private valueFields As Integer = 0
    Private valueItems As Integer = 0

    ''' <summary>
    ''' Chooses the header set in AddControl. Values 1 to 6 belong to the six menu handlers, and
    ''' each set has as many headers as that file has columns read.
    ''' </summary>
    Private numberEntryCase As Integer = 0

    '=== Options ===
    Private upercaseVerify1 As String = "off"
    ''' <summary>
    ''' Each upercaseVerifyN flag, from 1 above to 20 below, upper-cases CSV column N as
    ''' CreateMyListView reads it. Only the exact string "on" counts, and LowCasereload sets all
    ''' twenty to "off" before each load.
    ''' </summary>
    Private upercaseVerify2 As String = "off"
    Private upercaseVerify3 As String = "off"
    Private upercaseVerify4 As String = "off"

    Private upercaseVerify5 As String = "off"
    Private upercaseVerify6 As String = "off"
    Private upercaseVerify7 As String = "off"
    Private upercaseVerify8 As String = "off"
    Private upercaseVerify9 As String = "off"
    Private upercaseVerify10 As String = "off"

    Private upercaseVerify11 As String = "off"
    Private upercaseVerify12 As String = "off"
    Private upercaseVerify13 As String = "off"
    Private upercaseVerify14 As String = "off"
    Private upercaseVerify15 As String = "off"
    Private upercaseVerify16 As String = "off"

    Private upercaseVerify17 As String = "off"
    Private upercaseVerify18 As String = "off"
    Private upercaseVerify19 As String = "off"
    Private upercaseVerify20 As String = "off"

    ''' <summary>
    ''' Indexes into the focused row's SubItems, where index 0 is the row's main text, used by
    ''' OpnBingMaps_Mnu_Click. They are 0 when the dataset has no coordinates, and the map menu is
    ''' then disabled.
    ''' </summary>
    Private opnLatitude As Integer = 0
    Private opnLongitude As Integer = 0
    ''' <summary>
    ''' opnWikipdia is the SubItems index of the cell used by OpnWikipedia_Btn_Click. opnWikiSearch
    ''' is 0 to open that cell as a link, or 1 to run a Wikipedia search for its text.
    ''' </summary>
    Private opnWikipdia As Integer = 0
    Private opnWikiSearch As Integer = 0

#End Region

#Region "Sub form"

    ''' <summary>
    ''' Restores the saved size and position before the form is first shown.
    ''' </summary>
    Private Sub Main_Frm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ConfFormSizeAxesOpen()

    End Sub

    Private Sub Main_Frm_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed

        ' Stores the final size and position so the next Load restores them.
        ConfFormSizeAxesSave()

    End Sub

    Private Sub Main_Frm_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize

        Try

            ' Both flags are needed: a resize can occur before the handle exists or before any
            ' list is loaded, while airportsList is still Nothing.
            If (handleCreate = 1) And (handleCreateList = 1) Then

                ' Same margins as the Bounds in CreateMyListView, e.g. an 800 by 600 form gives a
                ' 785 by 535 list.
                airportsList.Width = Me.Width - 15
                airportsList.Height = Me.Height - 65

            End If

        Catch ex As Exception
            '=== Alert error 
            AlertERROR("Main_Frm_Resize", ex.Message)
        End Try

    End Sub

    Private Sub Main_Frm_HandleCreated(sender As Object, e As EventArgs) Handles MyBase.HandleCreated

        handleCreate = 1

    End Sub

#End Region

#Region "Sub menu"

    ''' <summary>
    ''' Selects a row that has any cell, its main text (SubItems(0)) included, exactly equal to the
    ''' search box text, scanning every row.
    ''' </summary>
    Private Sub Search_Mnu_Click(sender As Object, e As EventArgs) Handles Search_Mnu.Click

        Try

            airportsList.Focus()
            Dim searchVal As String = AirportSearch_Txt.Text

            ' Clears any earlier selection so only a match from this search stays selected.
            airportsList.SelectedIndices.Clear()
            For Each itm As ListViewItem In airportsList.Items
                For Each sItm As ListViewItem.ListViewSubItem In itm.SubItems
                    ' Plain string equality: partial values or different letter case do not match,
                    ' and an empty search box matches only empty cells.
                    If (sItm.Text = searchVal) Then

                        ' Because MultiSelect is off, each later match takes the selection from
                        ' the earlier one, so the last matching row in list order stays selected
                        ' and EnsureVisible scrolls to it.
                        airportsList.Items(itm.Index).Selected = True
                        airportsList.EnsureVisible(itm.Index)

                        ' Leaves only the cell loop, so the scan goes on to the next row.
                        Exit For
                    End If
                Next sItm
            Next itm

        Catch ex As Exception
            '=== Alert error 
            AlertERROR("Search_Mnu_Click", ex.Message)
        End Try

    End Sub

    '========================

    Private Sub OpenFlightDATA_Mnu_Click(sender As Object, e As EventArgs) Handles OpenFlightDATA_Mnu.Click

        Try
            ' Keeps the form disabled until the load ends, which blocks a second load while
            ' the worker thread runs.
            Me.Enabled = False
            ' Resets every option first so nothing from the previous dataset carries over; the
            ' lines below turn on only what this file needs.
            LowCasereload()

            If (handleCreateList = 1) Then
                ' Disposing the old list also removes it from the form's controls before the
                ' worker builds the replacement.
                airportsList.Dispose()
            End If

            ' Column 0 of this file is not shown: column 1 becomes the row text and columns 2 to
            ' 11 the subitems, the 11 columns AddControl case 1 names.
            listFile = "airports.csv"
            valueFields = 1
            valueItems = 2

            ' CSV columns 2 and 3, headed CITY and COUNTRY, are upper-cased.
            upercaseVerify2 = "on"
            upercaseVerify3 = "on"

            ' SubItems 5 and 6 are LATITUDE and LONGITUDE, because SubItems(0) holds CSV column 1
            ' in this layout.
            opnLatitude = 5
            opnLongitude = 6

            ' Searches Wikipedia for the CITY cell instead of opening a link.
            opnWikipdia = 1
            opnWikiSearch = 1

            OpnBingMaps_Mnu.Enabled = True
            OpnWikipedia_Btn.Enabled = True

            Me.Text = "List " & OpenFlightDATA_Mnu.Text
            ' Must match this file's header set in AddControl.
            numberEntryCase = 1

            '=== thread server -----------------------------------------------
            ThreadCreateList = New System.Threading.Thread(AddressOf CreateMyListView)
            ' The argument is the last CSV column read; with valueItems at 2 this gives ten
            ' subitems per row.
            ThreadCreateList.Start(11)

        Catch ex As Exception
            '=== Alert error 
            AlertERROR("OpenFlightDATA_Mnu", ex.Message)
        End Try

    End Sub

    Private Sub OurairportDATA_Mnu_Click(sender As Object, e As EventArgs) Handles OurairportDATA_Mnu.Click

        Try
            Me.Enabled = False
            LowCasereload()

            If (handleCreateList = 1) Then
                airportsList.Dispose()
            End If

            ' Column 0 becomes the row text and columns 1 to 17 the subitems, 18 columns in all,
            ' the count AddControl case 2 names.
            listFile = "airports1.csv"
            valueFields = 0
            valueItems = 1

            ' Upper-cases CSV columns 3 and 10, headed NAME and MUNICIPALITY.
            upercaseVerify3 = "on"
            upercaseVerify10 = "on"

            ' With valueFields 0 the SubItems index equals the CSV column, so 4 and 5 are LATITUDE
            ' and LONGITUDE.
            opnLatitude = 4
            opnLongitude = 5

            ' Searches Wikipedia for the MUNICIPALITY cell at index 10, not the WIKIPEDIA column.
            opnWikipdia = 10
            opnWikiSearch = 1

            OpnBingMaps_Mnu.Enabled = True
            OpnWikipedia_Btn.Enabled = True

            Me.Text = "List " & OurairportDATA_Mnu.Text
            numberEntryCase = 2

            '=== thread server -----------------------------------------------
            ThreadCreateList = New System.Threading.Thread(AddressOf CreateMyListView)
            ' Reads CSV columns 1 to 17.
            ThreadCreateList.Start(17)

        Catch ex As Exception
            '=== Alert error 
            AlertERROR("OurairportDATA_Mnu_Click", ex.Message)
        End Try

    End Sub

    Private Sub FrequenciesDATA_Mnu_Click(sender As Object, e As EventArgs) Handles FrequenciesDATA_Mnu.Click

        Try
            Me.Enabled = False
            LowCasereload()

            If (handleCreateList = 1) Then
                airportsList.Dispose()
            End If

            ' This file has no coordinate or Wikipedia indexes, so both actions stay disabled
            ' after LowCasereload.
            listFile = "airport-frequencies.csv"
            valueFields = 0
            valueItems = 1

            ' Upper-cases the TYPE and DESCRIPTION columns.
            upercaseVerify3 = "on"
            upercaseVerify4 = "on"

            Me.Text = "List " & FrequenciesDATA_Mnu.Text
            numberEntryCase = 3

            '=== thread server -----------------------------------------------
            ThreadCreateList = New System.Threading.Thread(AddressOf CreateMyListView)
            ' Columns 0 to 5, matching the six headers of case 3.
            ThreadCreateList.Start(5)

        Catch ex As Exception
            '=== Alert error 
            AlertERROR("FrequenciesDATA_Mnu_Click", ex.Message)
        End Try

    End Sub


    Private Sub RunwaysDATA_Mnu_Click(sender As Object, e As EventArgs) Handles RunwaysDATA_Mnu.Click

        Try
            Me.Enabled = False
            LowCasereload()

            If (handleCreateList = 1) Then
                airportsList.Dispose()
            End If

            ' No columns are upper-cased here, and only the map menu is enabled.
            listFile = "runways.csv"
            valueFields = 0
            valueItems = 1

            ' Points the map at the LE LATITUDE Deg and LE LONGITUDE Deg cells.
            opnLatitude = 9
            opnLongitude = 10

            OpnBingMaps_Mnu.Enabled = True

            Me.Text = "List " & RunwaysDATA_Mnu.Text
            numberEntryCase = 4

            '=== thread server -----------------------------------------------
            ThreadCreateList = New System.Threading.Thread(AddressOf CreateMyListView)
            ' Columns 0 to 19 fill the 20 headers of case 4.
            ThreadCreateList.Start(19)

        Catch ex As Exception
            '=== Alert error 
            AlertERROR("RunwaysDATA_Mnu_Click", ex.Message)
        End Try

    End Sub


    Private Sub RegionsDATA_Mnu_Click(sender As Object, e As EventArgs) Handles RegionsDATA_Mnu.Click

        Try
            Me.Enabled = False
            LowCasereload()

            If (handleCreateList = 1) Then
                airportsList.Dispose()
            End If

            listFile = "regions.csv"
            valueFields = 0
            valueItems = 1

            ' Upper-cases the NAME column.
            upercaseVerify3 = "on"
            ' Index 6 is the WIKIPEDIA column; opnWikiSearch stays 0 from LowCasereload, so the
            ' cell is opened as a link. There are no coordinates, so the map menu stays disabled.
            opnWikipdia = 6

            OpnWikipedia_Btn.Enabled = True

            Me.Text = "List " & RegionsDATA_Mnu.Text
            numberEntryCase = 5

            '=== thread server -----------------------------------------------
            ThreadCreateList = New System.Threading.Thread(AddressOf CreateMyListView)
            ' Columns 0 to 7, the eight headers of case 5.
            ThreadCreateList.Start(7)

        Catch ex As Exception
            '=== Alert error 
            AlertERROR("RegionsDATA_Mnu_Click", ex.Message)
        End Try

    End Sub

    Private Sub NavaidsDATA_Mnu_Click(sender As Object, e As EventArgs) Handles NavaidsDATA_Mnu.Click

        Try
            Me.Enabled = False
            LowCasereload()

            If (handleCreateList = 1) Then
                airportsList.Dispose()
            End If

            listFile = "navaids.csv"
            valueFields = 0
            valueItems = 1

            ' Upper-cases CSV columns 1 and 3, headed FILENAME and NAME.
            upercaseVerify1 = "on"
            upercaseVerify3 = "on"

            ' The LATITUDE Deg and LONGITUDE Deg cells.
            opnLatitude = 6
            opnLongitude = 7

            ' Searches Wikipedia for the NAME cell.
            opnWikipdia = 3
            opnWikiSearch = 1

            OpnBingMaps_Mnu.Enabled = True
            OpnWikipedia_Btn.Enabled = True

            Me.Text = "List " & NavaidsDATA_Mnu.Text
            numberEntryCase = 6

            '=== thread server -----------------------------------------------
            ThreadCreateList = New System.Threading.Thread(AddressOf CreateMyListView)
            ' Columns 0 to 19, the 20 headers of case 6.
            ThreadCreateList.Start(19)

        Catch ex As Exception
            '=== Alert error 
            AlertERROR("NavaidsDATA_Mnu_Click", ex.Message)
        End Try

    End Sub

    '========================

    Private Sub OpnWikipedia_Btn_Click(sender As Object, e As EventArgs) Handles OpnWikipedia_Btn.Click

        Try

            ' 0 means the cell holds a link to open; any other value means its text is searched
            ' for.
            If (opnWikiSearch = 0) Then

                ' An empty cell does nothing. If no row has focus, FocusedItem is Nothing and the
                ' resulting exception goes to AlertERROR.
                If airportsList.FocusedItem.SubItems(opnWikipdia).Text = "" Then
                    Exit Sub
                Else
                    Dim wikiUri As Uri = Nothing
                    ' Only absolute http or https links are opened; any other text in the cell is
                    ' ignored without a message.
                    If Uri.TryCreate(airportsList.FocusedItem.SubItems(opnWikipdia).Text, UriKind.Absolute, wikiUri) _
                        AndAlso (wikiUri.Scheme = Uri.UriSchemeHttp OrElse wikiUri.Scheme = Uri.UriSchemeHttps) Then
                        Process.Start(wikiUri.AbsoluteUri)
                    End If
                End If

            Else

                If airportsList.FocusedItem.SubItems(opnWikipdia).Text = "" Then
                    Exit Sub
                Else
                    Dim wikiSearchItem As String = airportsList.FocusedItem.SubItems(opnWikipdia).Text
                    ' Only spaces are escaped, e.g. "San Jose" becomes "San%20Jose"; other
                    ' characters go into the query unchanged.
                    wikiSearchItem = Replace(wikiSearchItem, " ", "%20")
                    Process.Start("https://en.wikipedia.org/w/index.php?search=" & wikiSearchItem)
                End If

            End If

        Catch ex As Exception
            '=== Alert error 
            AlertERROR("OpnWikipedia_Btn_Click", ex.Message)
        End Try

    End Sub

    Private Sub OpnBingMaps_Mnu_Click(sender As Object, e As EventArgs) Handles OpnBingMaps_Mnu.Click

        Try

            ' Builds a bingmaps: URI centred on the focused row's cells, joined as
            ' latitude~longitude, e.g. cp=45.5~9.2. The cell text is passed as shown, and the
            ' fixed lvl, sty, pit and hdg values set the view.
            Process.Start("bingmaps:?cp=" & airportsList.FocusedItem.SubItems(opnLatitude).Text & "~" _
                        & airportsList.FocusedItem.SubItems(opnLongitude).Text & "&lvl=17&sty=a&pit=70&hdg=0")

        Catch ex As Exception
            '=== Alert error 
            AlertERROR("OpnBingMaps_Mnu_Click", ex.Message)
        End Try

    End Sub

#End Region

#Region "Sub action"

    ''' <summary>
    ''' Returns every per-dataset option to a neutral state: all twenty upper-case flags off, map
    ''' and Wikipedia indexes 0, and both action controls disabled. Each menu handler calls this
    ''' before setting its own values, so any option a dataset does not set stays off.
    ''' </summary>
    Private Sub LowCasereload()

        upercaseVerify1 = "off"
        upercaseVerify2 = "off"
        upercaseVerify3 = "off"
        upercaseVerify4 = "off"

        upercaseVerify5 = "off"
        upercaseVerify6 = "off"
        upercaseVerify7 = "off"
        upercaseVerify8 = "off"
        upercaseVerify9 = "off"
        upercaseVerify10 = "off"

        upercaseVerify11 = "off"
        upercaseVerify12 = "off"
        upercaseVerify13 = "off"
        upercaseVerify14 = "off"
        upercaseVerify15 = "off"
        upercaseVerify16 = "off"

        upercaseVerify17 = "off"
        upercaseVerify18 = "off"
        upercaseVerify19 = "off"
        upercaseVerify20 = "off"

        opnLatitude = 0
        opnLongitude = 0

        ' Disabled until a handler with coordinates enables it, so OpnBingMaps_Mnu_Click is not
        ' reached with the 0 indexes set here.
        OpnBingMaps_Mnu.Enabled = False

        opnWikipdia = 0
        opnWikiSearch = 0

        OpnWikipedia_Btn.Enabled = False

    End Sub

    ''' <summary>
    ''' Runs on the worker thread started by the menu handlers, with numberEntry as the last CSV
    ''' column read, inclusive. Any exception, such as a missing file or a row with fewer than
    ''' numberEntry + 1 fields, is logged and ends the load before AddControl runs; the form is
    ''' then enabled again without a new list. The file is closed either way.
    ''' </summary>
    Private Sub CreateMyListView(ByVal numberEntry As Integer)

        ' Declared outside Try so Finally can reach it whether the failure comes before or after
        ' the parser opens.
        Dim listFileInMemory As TextFieldParser = Nothing

        Try

            listFileInMemory = New TextFieldParser(AppDir & listFile)

            With listFileInMemory
                ' Comma-delimited; TextFieldParser keeps quoted fields whole by default, so a
                ' comma inside quotes does not split a field.
                .Delimiters = New String() {","}
                .TextFieldType = FileIO.FieldType.Delimited
            End With

            ' listView
            airportsList = New ListView
            With airportsList
                ' Leaves a 25-pixel strip at the top and uses the same size formula as Resize. The
                ' control is built here on the worker and only placed on the form by AddControl.
                .Bounds = New Rectangle(New Point(0, 25), New Size(Me.Width - 15, Me.Height - 65))
                .View = View.Details
                .ForeColor = Color.White
                ' Lets the user rename a row's main text in place; nothing here writes such edits
                ' back to the file.
                .LabelEdit = True
                .AllowColumnReorder = True
                .BackColor = Color.Black
                .CheckBoxes = False
                .FullRowSelect = True
                .GridLines = True
                .MultiSelect = False
                ' Ascending Sorting orders rows by their main text (the valueFields column) as
                ' they are added, not by their order in the file.
                .Sorting = SortOrder.Ascending
            End With

            While (Not listFileInMemory.EndOfData)

                ' Each call returns the next record's fields, so the row length comes from the
                ' file, not from numberEntry.
                Dim currentRow() As String = listFileInMemory.ReadFields()

                '=== item
                Dim item As New ListViewItem(currentRow(valueFields))
                With item
                    .Checked = False
                End With

                ' Inclusive range: valueItems 1 and numberEntry 5 add five subitems, for CSV
                ' columns 1 to 5.
                For ix As Integer = valueItems To (numberEntry)

                    ' Needed for the per-cell ForeColor below to show; if it were True, each
                    ' subitem would use the row's style.
                    item.UseItemStyleForSubItems = False

                    ' ix is the CSV column number, so each branch applies flag N and a fixed
                    ' colour to CSV column N, not to a list position. ToUpper follows the current
                    ' culture.
                    If ix = 1 Then
                        If upercaseVerify1 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.White
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.White
                        End If

                    ElseIf ix = 2 Then

                        If upercaseVerify2 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.DodgerBlue
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.DodgerBlue
                        End If

                    ElseIf ix = 3 Then

                        If upercaseVerify3 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.Orange
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.Orange
                        End If

                    ElseIf ix = 4 Then

                        If upercaseVerify4 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.YellowGreen
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.YellowGreen
                        End If

                    ElseIf ix = 5 Then

                        If upercaseVerify5 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.OliveDrab
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.OliveDrab
                        End If

                    ElseIf ix = 6 Then

                        If upercaseVerify6 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.Yellow
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.Yellow
                        End If

                    ElseIf ix = 7 Then

                        If upercaseVerify7 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.Red
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.Red
                        End If

                    ElseIf ix = 8 Then

                        If upercaseVerify8 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.CornflowerBlue
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.CornflowerBlue
                        End If

                    ElseIf ix = 9 Then

                        If upercaseVerify9 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.Cyan
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.Cyan
                        End If

                    ElseIf ix = 10 Then

                        If upercaseVerify10 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.Coral
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.Coral
                        End If

                    ElseIf ix = 11 Then

                        If upercaseVerify11 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.Lime
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.Lime
                        End If

                    ElseIf ix = 12 Then

                        If upercaseVerify12 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.Yellow
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.Yellow
                        End If

                    ElseIf ix = 13 Then

                        If upercaseVerify13 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.Orange
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.Orange
                        End If

                    ElseIf ix = 14 Then

                        If upercaseVerify14 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.OliveDrab
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.OliveDrab
                        End If

                    ElseIf ix = 15 Then

                        If upercaseVerify15 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.Red
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.Red
                        End If

                    ElseIf ix = 16 Then

                        If upercaseVerify16 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.White
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.White
                        End If

                    ElseIf ix = 17 Then

                        If upercaseVerify17 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.Lime
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.Lime
                        End If

                    ElseIf ix = 18 Then

                        If upercaseVerify18 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.Coral
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.Coral
                        End If

                    ElseIf ix = 19 Then

                        If upercaseVerify19 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.Cyan
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.Cyan
                        End If

                    ElseIf ix = 20 Then

                        If upercaseVerify20 = "on" Then
                            item.SubItems.Add(currentRow(ix).ToUpper()).ForeColor = Color.CornflowerBlue
                        Else
                            item.SubItems.Add(currentRow(ix)).ForeColor = Color.CornflowerBlue
                        End If

                    Else

                        ' Columns past 20 are added as read, with no upper-casing and the default
                        ' colour; no handler here reads beyond 19.
                        item.SubItems.Add(currentRow(ix))

                    End If

                Next ix

                ' Rows are added one at a time while the list is not yet on any form.
                airportsList.Items.AddRange(New ListViewItem() {item})

            End While

            '*******************************************************************
            '=== Richiama la routine esterna usando la delegata invoke
            Invoke(New addControlSend(AddressOf AddControl), numberEntryCase)

        Catch ex As Exception
            '=== Alert error 
            AlertERROR("CreateMyListView", ex.Message)
            ' Runs through Invoke because this code is on the worker thread, and the menu handler
            ' left the form disabled.
            Invoke(New MethodInvoker(Sub() Me.Enabled = True))
        Finally
            ' The Nothing check covers a failure in the TextFieldParser constructor, when there is
            ' no parser to close.
            If listFileInMemory IsNot Nothing Then listFileInMemory.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the UI thread through Invoke. Adds the header set for listOpen, each with width -2
    ''' so the column sizes to its header text, then places the list on the form.
    ''' </summary>
    Private Sub AddControl(ByVal listOpen As Integer)

        Try

            ' A listOpen outside 1 to 6 adds no headers, but the list is still placed on the form.
            Select Case listOpen
                ' Eleven headers, for CSV columns 1 to 11.
                Case 1
                    airportsList.Columns.Add("NAME", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("CITY", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("COUNTRY", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("IATA", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("ICAO", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("LATITUDE", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("LONGITUDE", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("ALTITUDE", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("TIMEZONE", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("DST", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("TZ TIMEZONE", -2, HorizontalAlignment.Center)

                ' Eighteen headers, for CSV columns 0 to 17.
                Case 2

                    airportsList.Columns.Add("ID", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("IDENT", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("TYPE", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("NAME", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("LATITUDE", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("LONGITUDE", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("ELEVATION Ft", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("CONTINENT", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("ISO COUNTRY", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("ISO REGION", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("MUNICIPALITY", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("SCHEDULED SERVICE", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("GPS CODE", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("IATA CODE", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("LOCAL CODE", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("HOME LINK", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("WIKIPEDIA", -2, HorizontalAlignment.Center)
                    airportsList.Columns.Add("KEYWORDS", -2, HorizontalAlignment.Center)

                ' Six headers, for columns 0 to 5.
                Case 3

                    airportsList.Columns.Add("ID", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("AIRPORT REF", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("AIRPORT IDENT", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("TYPE", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("DESCRIPTION", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("FREQUENCY MHZ", -2, HorizontalAlignment.Left)

                ' Twenty headers, for columns 0 to 19.
                Case 4

                    airportsList.Columns.Add("ID", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("AIRPORT REF", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("AIRPORT IDENT", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("LENGTH Ft", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("WIDTH Ft", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("SURFACE", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("LIGHTED", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("CLOSED", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("LE IDENT", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("LE LATITUDE Deg", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("LE LONGITUDE Deg", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("LE ELEVATION Ft", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("LE HEADING DegT", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("LE DISPLACED THRESHOLD Ft", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("HE IDENT", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("HE LATITUDE Deg", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("HE LONGITUDE Deg", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("HE ELEVATION Ft", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("HE HEADING DegT", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("HE DISPLACED THRESHOLD Ft", -2, HorizontalAlignment.Left)

                ' Eight headers, for columns 0 to 7; WIKIPEDIA at index 6 is the cell
                ' OpnWikipedia_Btn_Click opens.
                Case 5

                    airportsList.Columns.Add("ID", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("CODE", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("LOCAL CODE", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("NAME", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("CONTINENT", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("ISO COUNTRY", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("WIKIPEDIA", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("KEYWORD", -2, HorizontalAlignment.Left)

                ' Twenty headers, for columns 0 to 19.
                Case 6

                    airportsList.Columns.Add("ID", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("FILENAME", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("IDENT", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("NAME", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("TYPE", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("FREKENCY Khz", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("LATITUDE Deg", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("LONGITUDE Deg", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("ELEVATION Ft", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("ISO COUNTRY", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("DME FREQUENCY Khz", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("DME CHANNEL", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("DME LATITUDE Deg", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("DME LONGITUDE Deg", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("DME ELEVATION Ft", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("SLAVED VARIATION Deg", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("MAGNETIC VARIATION Deg", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("USAGE TYPE", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("POWER", -2, HorizontalAlignment.Left)
                    airportsList.Columns.Add("ASSOCIATED AIRPORT", -2, HorizontalAlignment.Left)

            End Select

            ' Until this line the new list existed only on the worker and was not visible.
            Me.Controls.Add(airportsList)

            ' From now on Resize adjusts the list, and the next load disposes it first.
            handleCreateList = 1
            ' A failed load re-enables the form in CreateMyListView instead.
            Me.Enabled = True

        Catch ex As Exception
            '=== Alert error 
            AlertERROR("AddControl", ex.Message)
        End Try

    End Sub

    '=======================================================================

    Private Sub ConfFormSizeAxesOpen()

        ' Reads the values written by ConfFormSizeAxesSave; before any save these are the
        ' settings' defaults.
        Me.Width = My.Settings.cnf_WithForm
        Me.Height = My.Settings.cnf_HeightForm
        Me.Location = New Point(My.Settings.cnf_XposForm, My.Settings.cnf_YposForm)
        ' The saved place replaces the designer's CenterScreen, which Mono applies after Load.
        Me.StartPosition = FormStartPosition.Manual
        ' Mono lays the search box out at its TextBox's preferred width, 0, not the designer's Size.
        AirportSearch_Txt.TextBox.MinimumSize = AirportSearch_Txt.Size

    End Sub

    Private Sub ConfFormSizeAxesSave()

        ' Writes the same four settings ConfFormSizeAxesOpen reads, and Save keeps them for the
        ' next run.
        My.Settings.cnf_WithForm = Me.Width
        My.Settings.cnf_HeightForm = Me.Height
        My.Settings.cnf_XposForm = Me.Location.X
        My.Settings.cnf_YposForm = Me.Location.Y
        My.Settings.Save()

    End Sub

    '=== Alert error ================
    Public Function AlertERROR(ByVal numERROR As String, ByVal NotifERROR As String) As String

        ' Appends a block with the time, the section name and the message to errorFile.log beside
        ' the executable, then asks whether to open it. Returns numERROR unchanged; none of the
        ' calls here use the result.
        Dim msgAlertERROR As String = "Error! The program will continue." & vbCrLf _
                                      & "Open, error log file?" & vbCrLf _
                                      & "[" & Application.StartupPath + "\errorFile.log" & "]"

        Dim titleAlertERROR As String = "FentaNix - Error -"

        ' AppendText creates the log if it does not exist and otherwise writes at its end.
        Dim writeLog As StreamWriter = File.AppendText(System.Windows.Forms.Application.StartupPath & "\errorFile.log")
        writeLog.Write("----------------------------------------------------------------------------------")
        writeLog.WriteLine()
        ' DateTime.Now is turned into text with the current culture's format.
        writeLog.Write("Date: [ " & DateTime.Now & " ] | Airport List - Main_Frm")
        writeLog.WriteLine()
        writeLog.Write("Error section [ " & numERROR & " ]")
        writeLog.WriteLine()
        writeLog.Write("Error message:" & vbCrLf & NotifERROR)
        writeLog.WriteLine()
        writeLog.Write("----------------------------------------------------------------------------------")
        writeLog.WriteLine()
        writeLog.Close()

        ' The dialog blocks until answered; Yes opens the log file with Process.Start.
        Dim questAlertERROR As DialogResult = MessageBox.Show(msgAlertERROR, titleAlertERROR, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If questAlertERROR = DialogResult.Yes Then

            Process.Start(Application.StartupPath & "\errorFile.log")

        End If

        Return numERROR

    End Function

#End Region

End Class
