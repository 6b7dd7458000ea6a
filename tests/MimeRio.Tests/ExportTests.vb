Imports System.Drawing
Imports System.Text.RegularExpressions

Public Class ExportTests
    Inherits DatabaseTest

    <Fact>
    Public Sub HtmlOutputWritesPageCssMapAndImages()
        ' These settings in gtypSetting should appear in the log.css that the export writes beside
        ' the page.
        gtypSetting.HtmlFont = "IPAGothic"
        gtypSetting.HtmlH1Color = "#112233"
        gtypSetting.HtmlTHBKColor = "#445566"
        gtypSetting.UnitTemperature = "℃"
        Dim dive As TypeC_FormEntryOk_in = NewDive("Osezaki", #5/1/2026#, "10:05", "10:50")
        dive.Weather = 2
        dive.MaxDepth = 18.5D
        dive.Map1 = 35.0D
        dive.Map2 = 138.8D
        dive.DivePhotoPath.Add(MakePhoto("IMG01.png"))
        dive.DivePhotoFlag = True
        Dim withPhoto As Integer = Save(dive)
        ' Only the first dive has a position and a photo. The second adds its 30 minutes to the
        ' running total.
        Dim plain As Integer = Save(NewDive("Ito", #5/2/2026#, "09:00", "09:30"))
        Dim page As String = Path.Combine(WorkFolder, "out", "log.html")
        Directory.CreateDirectory(Path.GetDirectoryName(page))

        ' The ids and the numbers shown for them are passed as two lists in the same order, so the
        ' first dive appears as No.1.
        Assert.True(ControlFormMainHtmlOutput(page, New ArrayList From {withPhoto, plain}, New ArrayList From {"1", "2"}).status)

        Dim html As String = File.ReadAllText(page)
        ' 10:05 to 10:50 is 45 minutes, and adding the second dive's 30 gives the total of 1:15.
        For Each value As String In {"No.1", "No.2", "Osezaki", "Ito", "曇り", "18.5m", "10:05 - 10:50 / 0:45", "1:15", "href=""log.css"""}
            Assert.Contains(value, html)
        Next
        ' The PNG picture is copied into image/ as a JPEG named with the dive id, beside a
        ' thumbnail prefixed min. The page links the full image from the thumbnail.
        Assert.Contains("<a href='image/" & withPhoto & "_IMG01.jpg' target='_blank'><img src='image/min" & withPhoto & "_IMG01.jpg'", html)
        Dim css As String = File.ReadAllText(Path.Combine(WorkFolder, "out", "log.css"))
        For Each value As String In {"IPAGothic", "#112233", "#445566"}
            Assert.Contains(value, css)
        Next
        ' Map1 of 35.0 is written as 35, and only the dive with a position gets a pin.
        Assert.Single(Regex.Matches(File.ReadAllText(Path.Combine(WorkFolder, "out", "log_map.html")), "<li data-lat=""35"""))
        Assert.True(File.Exists(Path.Combine(WorkFolder, "out", "image", withPhoto & "_IMG01.jpg")))
        Using thumbnail As Image = Image.FromFile(Path.Combine(WorkFolder, "out", "image", "min" & withPhoto & "_IMG01.jpg"))
            Assert.Equal(New Size(105, 65), thumbnail.Size)
        End Using
    End Sub

    <Fact>
    Public Sub MapsPinOnlyDivesWithAPosition()
        Dim dive As TypeC_FormEntryOk_in = NewDive("Guam", #5/1/2026#, "10:00", "10:40")
        dive.Map1 = 13.4D
        dive.Map2 = 144.6D
        dive.MapUrl = "https://maps.example/maps?ll=13.4,144.6"
        Dim placed As Integer = Save(dive)
        Dim unplaced As Integer = Save(NewDive("Pool", #5/2/2026#, "10:00", "10:40"))

        ' The unplaced dive has no Map1 or Map2, so the map holds one pin. Its text gives the
        ' date, the times and the 40 minutes.
        Dim shown As TypeC_FormMainMapShow = ControlFormMainMapShow(New ArrayList From {placed, unplaced})

        Assert.Equal(msysNOERROR, shown.status)
        Dim pins As MatchCollection = Regex.Matches(File.ReadAllText(shown.MapFilePath), "<li data-lat=""([^""]*)"" data-long=""([^""]*)""><b>([^<]*)</b><br>([^<]*)")
        Assert.Single(pins)
        Assert.Contains("<title>ダイビングマップ</title>", File.ReadAllText(shown.MapFilePath))
        Assert.Equal({"13.4", "144.6", "Guam", "2026/5/1 10:00-10:40 / 0:40"}, {pins(0).Groups(1).Value, pins(0).Groups(2).Value, pins(0).Groups(3).Value, pins(0).Groups(4).Value})
        ' For a single dive without a position, the map call reports NODATA.
        Assert.Equal(msysNODATA, ControlFormMainDiveMap(unplaced).status)
        Dim one As TypeC_FormMainDiveMap = ControlFormMainDiveMap(placed)
        Assert.Equal(msysNOERROR, one.status)
        Assert.Contains("<li data-lat=""13.4"" data-long=""144.6""><b>Guam</b>", File.ReadAllText(one.MapFilePath))
    End Sub

End Class
