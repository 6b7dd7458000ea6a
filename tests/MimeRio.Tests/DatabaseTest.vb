Imports System.Drawing

''' <summary>
''' Each test starts on a fresh copy of the shipped database, opened as FormMain_Load opens it,
''' and with a folder of its own for files.
''' </summary>
Public MustInherit Class DatabaseTest
    Implements IDisposable

    Friend ReadOnly Loaded As TypeC_FormMainLoad
    Friend ReadOnly WorkFolder As String = Path.Combine(Path.GetTempPath(), "MimeRioTests", Guid.NewGuid().ToString("N"))

    Protected Sub New()
        ControlSystemEnd()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Shipped.mdb"), gstrFncDataBasePath(), True)
        Directory.CreateDirectory(WorkFolder)
        Loaded = ControlFormMainLoad()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ControlSystemEnd()
        Directory.Delete(WorkFolder, True)
    End Sub

    ''' <summary>A dive as the entry form hands it to ControlFormEntryOk, with the first master of each list.</summary>
    Friend Shared Function NewDive(ByVal Location As String, ByVal DiveDate As Date, ByVal StartTime As String, ByVal EndTime As String) As TypeC_FormEntryOk_in
        Dim dive As New TypeC_FormEntryOk_in
        dive.EntryFlag = "INSERT"
        dive.Location = Location
        dive.DiveDate = DiveDate
        dive.StartTime = CDate(StartTime)
        dive.EndTime = CDate(EndTime)
        dive.Entry = 1
        dive.Weather = 1
        dive.TankType = 1
        dive.AirType = 1
        dive.Suit = 1
        dive.Others = ""
        dive.Buddy = ""
        dive.Service = ""
        dive.Guide = ""
        dive.Comment = ""
        dive.MapUrl = ""
        dive.SelectEquipmentKey = New ArrayList
        dive.DivePhotoPath = New ArrayList
        Return dive
    End Function

    Friend Shared Function Save(ByVal Dive As TypeC_FormEntryOk_in) As Integer
        Dim result As TypeC_FormEntryOk_out = ControlFormEntryOk(Dive)
        Assert.Equal(msysNOERROR, result.status)
        Return result.LogId
    End Function

    ''' <summary>A small picture file, as a user would add one.</summary>
    Friend Function MakePhoto(ByVal FileName As String) As String
        Dim filePath As String = Path.Combine(WorkFolder, FileName)
        Using picture As New Bitmap(80, 40)
            Using g As Graphics = Graphics.FromImage(picture)
                g.Clear(Color.SteelBlue)
            End Using
            picture.Save(filePath)
        End Using
        Return filePath
    End Function

    Friend Shared Function Texts(ByVal List As IEnumerable) As String()
        Dim result As New List(Of String)
        For Each value As Object In List
            result.Add(CStr(value))
        Next
        Return result.ToArray()
    End Function

End Class
