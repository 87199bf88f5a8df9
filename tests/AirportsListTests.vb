Imports AIRPORTS_LIST

Public Class AirportsListStartTests

    Private Shared Function Tool(form As Main_Frm) As ToolStrip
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
                Assert.Equal("Open Bing Maps", bar.Items("OpnBingMaps_Mnu").Text)
                Assert.False(bar.Items("OpnBingMaps_Mnu").Enabled)
                Assert.False(bar.Items("OpnWikipedia_Btn").Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub RestoresTheSizeAndPlaceItWasClosedWith()
        StartProgram(Of Main_Frm)(
            Sub(form)
                form.Bounds = New Rectangle(61, 72, 703, 514)
            End Sub)
        StartProgram(Of Main_Frm)(
            Sub(form)
                Assert.Equal(New Rectangle(61, 72, 703, 514), form.Bounds)
            End Sub)
    End Sub

End Class
