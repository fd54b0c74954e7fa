' Keeps name/value settings in a shared DataTable saved as XML beside the executable; init_ must
' run before Item, since Rows.Find needs the keyed columns it loads or creates.
Imports System.IO
Imports System.Net.Sockets
Imports NAudio.CoreAudioApi
Imports System.Security.Cryptography
Imports NAudio.FileFormats
Imports NAudio.Wave.WaveFormats
Public Class config
    Shared table As DataTable = New DataTable("config")
    Shared ps As String = Application.StartupPath & "\config.db"
    Public Shared Sub init_()
        If File.Exists(ps) Then table.ReadXml(ps)
        ' Columns are only built when loading produced none.
        If table.Columns.Count = 0 Then
            table.Columns.Add("name")
            table.Columns.Add("value")
            table.PrimaryKey = {table.Columns("name")}
        End If
    End Sub
    Public Shared Property Item(ByVal name As String, Optional ByVal def As Object = "") As String
        Get
            Dim r As DataRow = table.Rows.Find(name)
            ' A missing name returns def as a string and adds no row.
            If r Is Nothing Then Return CStr(def)
            Return CStr(r("value"))
        End Get
        Set(val As String)
            Dim r As DataRow = table.Rows.Find(name)
            If r Is Nothing Then
                table.Rows.Add(name, val)
            Else
                r("value") = val
            End If
            ' Each set rewrites the whole file, with its schema so ReadXml can rebuild the
            ' columns.
            table.WriteXml(ps, XmlWriteMode.WriteSchema)
        End Set
    End Property
End Class
