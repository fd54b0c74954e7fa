Imports System.Threading
Imports Xunit

Public Class Tests
    <Fact>
    Public Sub StartOpensMainFormAndStays()
        Dim p = Process.Start("mono", """" & GetType(Volume_Task.Form1).Assembly.Location & """")
        Thread.Sleep(3000)
        Dim open = Not p.HasExited
        If open Then p.Kill()
        Assert.True(open)
    End Sub
End Class
