''' <summary>
''' A yes/no choice, read as Boolean, as 1/0 or as "J"/"N".
''' </summary>
Public Class clsCheckJN
    Private m_Value As Boolean
    Private m_Modifierad As Boolean

    Public Sub New(Optional ByVal standard As Boolean = False)
        m_Value = standard
    End Sub
    Property Value() As Boolean
        Get
            Return m_Value
        End Get
        Set(ByVal Value As Boolean)
            If Value <> m_Value Then m_Modifierad = True
            m_Value = Value
        End Set
    End Property
    ReadOnly Property lValue() As Integer
        Get
            Return If(m_Value, 1, 0)
        End Get
    End Property
    Property ValueJN() As String
        Get
            Return If(m_Value, "J", "N")
        End Get
        Set(ByVal Value As String)
            Me.Value = (Value = "J")
        End Set
    End Property
    ReadOnly Property cValueJN() As String
        Get
            Return ValueJN
        End Get
    End Property
    ''' <summary>
    ''' True once after each change of Value.
    ''' </summary>
    Function Modifierad() As Boolean
        Modifierad = m_Modifierad
        m_Modifierad = False
    End Function
End Class

''' <summary>
''' A code held as text, such as a pile type's section ("R", "C", "G") or soil type ("K", "F", "I").
''' </summary>
Public Class clsKod
    Public Value As String

    Public Sub New(ByVal standard As String)
        Value = standard
    End Sub
End Class
