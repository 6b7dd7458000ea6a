Imports System.Windows.Forms

Public Class MainListTests
    Inherits DatabaseTest

    <Fact>
    Public Sub StartListsTheShippedDatabaseWithItsSettings()
        ' The shipped database holds no dives, and its settings are the defaults listed below.
        Assert.Equal(msysNOERROR, Loaded.status)
        Assert.Empty(Loaded.LogId)
        Assert.Equal({"kg/cm2", "℃", "kg", "Lucida Sans Unicode", "#303088", "#C6DBEA"},
                     {Loaded.UnitPressure, Loaded.UnitTemperature, Loaded.UnitWeight, Loaded.HtmlFont, Loaded.HtmlH1Color, Loaded.HtmlTHBKColor})
    End Sub

    <Fact>
    Public Sub StartListsDivesByDateThenStartTime()
        Save(NewDive("Second day", #5/2/2026#, "08:00", "08:30"))
        Save(NewDive("Afternoon", #5/1/2026#, "13:00", "13:40"))
        Dim morning As Integer = Save(NewDive("Morning", #5/1/2026#, "09:05", "09:50"))

        ' The system is ended and loaded again, so the order shown comes from the stored rows and
        ' not from the order of the saves.
        ControlSystemEnd()
        Dim list As TypeC_FormMainLoad = ControlFormMainLoad()

        ' Morning and Afternoon share May 1, so their start times of 09:05 and 13:00 decide the
        ' order between them.
        Assert.Equal({"Morning", "Afternoon", "Second day"}, Texts(list.Location))
        Assert.Equal(morning, CInt(list.LogId(0)))
        Assert.Equal("2026/05/01 09:05", gstrFncFormatDateTime(CDate(list.DiveDateTime(0))))
        Assert.Equal({"ビーチ", "ビーチ", "ビーチ"}, Texts(list.Entry))
    End Sub

    <Fact>
    Public Sub SummaryGivesWeatherDiveTimeRunningTotalAndFirstPhoto()
        Save(NewDive("Later day", #5/3/2026#, "10:00", "11:00"))
        Dim first As Integer = Save(NewDive("First", #5/1/2026#, "10:00", "10:40"))
        Dim dive As TypeC_FormEntryOk_in = NewDive("Second", #5/1/2026#, "13:00", "13:50")
        dive.Weather = 2
        dive.DivePhotoPath.AddRange({"/photos/one.jpg", "/photos/two.jpg"})
        dive.DivePhotoFlag = True
        Dim second As Integer = Save(dive)

        ' The running total counts dives up to this one in date and time order: First's 40 plus
        ' Second's 50 makes 90, and the later day is left out.
        Dim summary As TypeC_FormMainListViewMainClick = ControlFormMainListViewMainClick(second)

        Assert.True(summary.status)
        Assert.Equal("曇り", summary.Weather)
        Assert.Equal(50, summary.DiveTime)
        Assert.Equal(90, summary.DiveTotalTime)
        ' The first of the two photos is the one shown. A dive without photos gives an empty path,
        ' and an unknown id gives a False status.
        Assert.Equal("/photos/one.jpg", summary.PhotoPath)
        Assert.Equal(40, ControlFormMainListViewMainClick(first).DiveTotalTime)
        Assert.Equal("", ControlFormMainListViewMainClick(first).PhotoPath)
        Assert.False(ControlFormMainListViewMainClick(99).status)
    End Sub

    <Fact>
    Public Sub SorterKeepsLoadOrderThenSortsNumbersAndDatesBothWays()
        Dim view As New ListView
        view.CreateControl()
        For i As Integer = 1 To 10
            ' Item i gets Jan 20 minus i days, so item 10 has the earliest date and item 1 the
            ' latest.
            view.Items.Add(CStr(i)).SubItems.Add(gstrFncFormatDateTime(#1/20/2026 9:00:00 AM#.AddDays(-i)))
        Next
        Dim sorter As New ListViewSorter
        view.ListViewItemSorter = sorter
        ' Assigning the sorter leaves the items in the order they were added.
        Assert.Equal("1", view.Items(0).Text)

        sorter.SortCol = 0
        sorter.Order = SortOrder.Descending
        view.Sort()
        ' Column 0 is compared as numbers, so 10 comes before 9 when descending. As text, 9 would
        ' come first.
        Assert.Equal({"10", "9"}, {view.Items(0).Text, view.Items(1).Text})

        sorter.SortCol = 1
        sorter.Order = SortOrder.Ascending
        view.Sort()
        ' Ascending by date puts item 10 first, because it has the earliest day.
        Assert.Equal({"10", "9"}, {view.Items(0).Text, view.Items(1).Text})

        sorter.Order = SortOrder.Descending
        view.Sort()
        Assert.Equal({"1", "2"}, {view.Items(0).Text, view.Items(1).Text})
    End Sub

End Class
