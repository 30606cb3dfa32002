''' <summary>
''' Holds a flat set of text values and does nothing else: each property stores whatever it is given
''' and returns it unchanged. Nothing validates, parses or links one field to another, and no call
''' order is required. Every field reads as Nothing until it is assigned, so callers must handle
''' unset values themselves.
''' </summary>
Public Class DescargaWS
    Private _id As String
    ''' <summary>
    ''' Without an As clause every property here is typed Object, while its backing field is String.
    ''' A setter therefore converts the incoming value to text. For example, assigning the number 5
    ''' stores "5", and reading the property back yields the string "5", not a number.
    ''' </summary>
    Public Property id
        Set(ByVal value)
            _id = value
        End Set
        Get
            Return _id
        End Get
    End Property
    ''' <summary>
    ''' This value is kept as plain text and is never parsed as a date, so any format is accepted.
    ''' </summary>
    Private _fechareg As String
    Public Property fechareg
        Set(ByVal value)
            _fechareg = value
        End Set
        Get
            Return _fechareg
        End Get
    End Property

    Private _rfcSolicitante As String
    Public Property rfcSolicitante
        Set(ByVal value)
            _rfcSolicitante = value
        End Set
        Get
            Return _rfcSolicitante
        End Get
    End Property

    Private _rfcEmisor As String
    Public Property rfcEmisor
        Set(ByVal value)
            _rfcEmisor = value
        End Set
        Get
            Return _rfcEmisor
        End Get
    End Property

    Private _rfcReceptor As String
    Public Property rfcReceptor
        Set(ByVal value)
            _rfcReceptor = value
        End Set
        Get
            Return _rfcReceptor
        End Get
    End Property

    Private _naturaleza As String
    Public Property naturaleza
        Set(ByVal value)
            _naturaleza = value
        End Set
        Get
            Return _naturaleza
        End Get
    End Property


    ''' <summary>
    ''' Nothing compares fechaInicial with fechaFinal, so an initial value later than the final one
    ''' is stored as is.
    ''' </summary>
    Private _fechaInicial As String
    Public Property fechaInicial
        Set(ByVal value)
            _fechaInicial = value
        End Set
        Get
            Return _fechaInicial
        End Get
    End Property
    Private _fechaFinal As String
    Public Property fechaFinal
        Set(ByVal value)
            _fechaFinal = value
        End Set
        Get
            Return _fechaFinal
        End Get
    End Property
    Private _tipoSolicitud As String
    Public Property tipoSolicitud
        Set(ByVal value)
            _tipoSolicitud = value
        End Set
        Get
            Return _tipoSolicitud
        End Get
    End Property
    Private _idSolicitud As String
    Public Property idSolicitud
        Set(ByVal value)
            _idSolicitud = value
        End Set
        Get
            Return _idSolicitud
        End Get
    End Property
    ''' <summary>
    ''' Numeric input is converted to text here; for example, 10 becomes "10", and arithmetic needs
    ''' an explicit conversion back.
    ''' </summary>
    Private _cantidad As String
    Public Property cantidad
        Set(ByVal value)
            _cantidad = value
        End Set
        Get
            Return _cantidad
        End Get
    End Property
    Private _estatus As String
    Public Property estatus
        Set(ByVal value)
            _estatus = value
        End Set
        Get
            Return _estatus
        End Get
    End Property
    Private _mensaje As String
    Public Property mensaje
        Set(ByVal value)
            _mensaje = value
        End Set
        Get
            Return _mensaje
        End Get
    End Property
    Private _carpeta As String
    Public Property carpeta
        Set(ByVal value)
            _carpeta = value
        End Set
        Get
            Return _carpeta
        End Get
    End Property
    Private _filezip As String
    Public Property filezip
        Set(ByVal value)
            _filezip = value
        End Set
        Get
            Return _filezip
        End Get
    End Property
    Private _pathpfx As String
    Public Property pathpfx
        Set(ByVal value)
            _pathpfx = value
        End Set
        Get
            Return _pathpfx
        End Get
    End Property
    Private _passpfx As String
    Public Property passpfx
        Set(ByVal value)
            _passpfx = value
        End Set
        Get
            Return _passpfx
        End Get
    End Property
End Class
