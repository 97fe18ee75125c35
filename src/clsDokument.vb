''' <summary>
''' The report document: lines of text for the main window. A trailing @ ends a line and is not
''' shown, so a lone @ is an empty line. AddWrite formats a row by Fortran edit descriptors.
''' </summary>
Public Class clsDokument
    Private m_Rows As New List(Of String)
    Private m_Rubrik As Boolean

    Public Sub AddText(ByVal text As String)
        If text.EndsWith("@") Then text = text.Substring(0, text.Length - 1)
        m_Rows.Add(text)
    End Sub
    Public Sub AddRub(ByVal text As String)
        AddText(text)
    End Sub
    Public Sub AddRows(ByVal n As Integer)
        For i As Integer = 1 To n
            m_Rows.Add("")
        Next
    End Sub
    Public Sub BeginTable(ByVal n As Integer)
        m_Rubrik = True
    End Sub
    Public Sub EndTable()
        m_Rubrik = False
    End Sub
    ''' <summary>
    ''' True at the first row of a table, so that its heading is written once.
    ''' </summary>
    Public Function PrintHeading(ByVal n As Integer) As Boolean
        PrintHeading = m_Rubrik
        m_Rubrik = False
    End Function
    Public Function Format_Flyttal(ByVal value As Double, ByVal width As Integer, ByVal decimals As Integer) As String
        Return value.ToString("F" & decimals.ToString).PadLeft(width)
    End Function

    ''' <summary>
    ''' Iw: an integer right in w; Fw.d: fixed with d decimals right in w; A: text as is; nX: n
    ''' spaces; Tn: on to column n (1-based). I, F and A each take the next value, and the row ends
    ''' at the first of them that finds no value left.
    ''' </summary>
    Public Sub AddWrite(ByVal formats() As String, ByVal values() As Object)
        Dim row As New System.Text.StringBuilder
        Dim k As Integer = 0
        For Each f As String In formats
            Dim kod As Char = f(f.Length - 1)
            If kod = "X"c Then
                row.Append(" "c, If(f.Length > 1, CInt(f.Substring(0, f.Length - 1)), 1))
                Continue For
            End If
            kod = f(0)
            If kod = "T"c Then
                Dim kolumn As Integer = CInt(f.Substring(1)) - 1
                If row.Length > kolumn Then row.Length = kolumn Else row.Append(" "c, kolumn - row.Length)
                Continue For
            End If
            If k >= values.Length Then Exit For
            Select Case kod
                Case "I"c
                    row.Append(CLng(values(k)).ToString.PadLeft(CInt(f.Substring(1))))
                Case "F"c
                    Dim wd() As String = f.Substring(1).Split("."c)
                    row.Append(Format_Flyttal(CDbl(values(k)), CInt(wd(0)), CInt(wd(1))))
                Case Else
                    row.Append(CStr(values(k)))
            End Select
            k += 1
        Next
        AddText(row.ToString.TrimEnd)
    End Sub

    ReadOnly Property Text() As String
        Get
            Return String.Join(vbCrLf, m_Rows)
        End Get
    End Property
End Class
