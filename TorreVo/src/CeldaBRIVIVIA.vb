''' <summary>
''' Holds one grid cell's column index, row index and text value. The constructor sets both indices
''' to -1 and the value to String.Empty, so a new instance matches no real row or column. The
''' setters accept any integer or string without checks.
''' </summary>
Public Class CeldaBRIVIVIA
    Private _numColumna As Integer
    Private _numFila As Integer
    Private _strValor As String

    Public Sub New()
        _numColumna = -1
        _numFila = -1
        _strValor = String.Empty
    End Sub

    Property Columna() As Integer
        Get
            Return _numColumna
        End Get
        Set(ByVal value As Integer)
            _numColumna = value
        End Set
    End Property
    Property Fila() As Integer
        Get
            Return _numFila
        End Get
        Set(ByVal value As Integer)
            _numFila = value
        End Set
    End Property

    Property valor() As String
        Get
            Return _strValor
        End Get
        Set(ByVal value As String)
            _strValor = value
        End Set
    End Property

End Class
