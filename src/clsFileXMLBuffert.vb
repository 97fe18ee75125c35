''' <summary>
''' Rows gathered in memory and written to FilePath as lines.
''' </summary>
Public Class clsFileXMLBuffert
    Public FilePath As String
    Private m_Rows As New List(Of String)

    Public Sub AdRow(ByVal row As String)
        m_Rows.Add(row)
    End Sub
    Public Sub WriteFile()
        IO.File.WriteAllLines(FilePath, m_Rows)
    End Sub
End Class
