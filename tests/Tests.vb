Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

Public Class Tests
    <Fact>
    Public Sub StartOpensMainFormAndStays()
        ' Runs the built assembly under mono as a separate process; the quotes keep a path with
        ' spaces intact.
        Dim p = Process.Start("mono", """" & GetType(Volume_Task.Form1).Assembly.Location & """")
        Thread.Sleep(3000)
        ' The test passes only if the app is still running after three seconds.
        Dim open = Not p.HasExited
        If open Then p.Kill()
        Assert.True(open)
    End Sub

    <Fact>
    Public Sub SettingsPersistToConfigDb()
        Dim ps = Application.StartupPath & "\config.db"
        File.Delete(ps)
        ' Showing the form raises Load, so config.init_ runs before any setting is touched.
        Dim f As New Volume_Task.Form1
        f.Show()
        Volume_Task.config.Item("a") = "1"
        Volume_Task.config.Item("b") = "2"
        Volume_Task.config.Item("a") = "3"
        f.Close()
        Assert.Equal("3", Volume_Task.config.Item("a"))
        Assert.Equal("2", Volume_Task.config.Item("b"))
        ' A missing key is expected to give an empty string, or the given default.
        Assert.Equal("", Volume_Task.config.Item("c"))
        Assert.Equal("d", Volume_Task.config.Item("c", "d"))
        Dim t As New DataTable
        t.ReadXml(ps)
        Assert.Equal("name", t.PrimaryKey(0).ColumnName)
        ' Two rows means the second write to "a" replaced its row.
        Assert.Equal(2, t.Rows.Count)
        Assert.Equal("3", t.Rows.Find("a")("value"))
    End Sub
End Class
