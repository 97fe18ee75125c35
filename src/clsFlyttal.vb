''' <summary>
''' A number entered in a text box: num holds it, txt shows it in the field's format, and Validate
''' takes typed text within min..max.
''' </summary>
Public Class clsFlyttal
    Public num As Single
    Private m_min As Single
    Private m_max As Single
    Private m_format As String

    Public Sub New(ByVal min As Single, ByVal max As Single, ByVal format As String, Optional ByVal standard As Single = 0)
        m_min = min
        m_max = max
        m_format = format
        num = standard
    End Sub
    ReadOnly Property txt() As String
        Get
            Return num.ToString(m_format)
        End Get
    End Property
    ReadOnly Property nummm() As Single
        Get
            Return num * 1000
        End Get
    End Property
    ReadOnly Property txtmm() As String
        Get
            Return nummm.ToString("0")
        End Get
    End Property
    ''' <summary>
    ''' The value in the unit it is entered in.
    ''' </summary>
    ReadOnly Property numbase() As Single
        Get
            Return num
        End Get
    End Property
    ''' <summary>
    ''' A number within min..max is stored and returned as txt; any other text sets cancel and is
    ''' returned as typed.
    ''' </summary>
    Public Function Validate(ByVal text As String, ByRef cancel As Boolean) As String
        Dim value As Single
        If Single.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, value) _
            AndAlso value >= m_min AndAlso value <= m_max Then
            num = value
            Return txt
        End If
        cancel = True
        Return text
    End Function
End Class
