' Buffers incoming text in string fields of the form and hands each value out at most once: every
' read-only property here returns its field's current contents and resets that field to "", so
' callers consume data rather than peek at it. A second group of read-write properties simply
' wraps its own backing fields with no checks. A small helper decides whether a DataSet result has
' any rows before code uses it. All state lives in fields of the partial class, so any part of it
' that sets those fields supplies the data these properties return.
Imports System.Data.SqlClient
Imports System.Threading
Imports cpIntegracionEMV
Imports Negocio

Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form

#Disable Warning IDE1006 ' Estilos de nombres
    ''' <summary>
    ''' Reading consumes the value. If the field holds "ABC", the first read returns "ABC" and
    ''' leaves "", so a second read returns "" until the field is assigned again. Evaluating this
    ''' getter in a debugger watch also clears it.
    ''' </summary>
    Private ReadOnly Property CadenaPiso As String
#Enable Warning IDE1006 ' Estilos de nombres
        Get
            Dim strNuevaCaden = _cadenaPiso
            _cadenaPiso = ""
            Return strNuevaCaden
        End Get
    End Property
#Disable Warning IDE1006 ' Estilos de nombres
    ''' <summary>
    ''' Same read-and-clear rule as CadenaPiso, but on a separate field, so reading one never
    ''' empties the other.
    ''' </summary>
    Private ReadOnly Property CadenaPisoEAP As String
#Enable Warning IDE1006 ' Estilos de nombres
        Get
            Dim strNuevaCaden = _cadenaPisoEAP
            _cadenaPisoEAP = ""
            Return strNuevaCaden
        End Get
    End Property
#Disable Warning IDE1006 ' Estilos de nombres
    Private ReadOnly Property RecibidoEAP As String
#Enable Warning IDE1006 ' Estilos de nombres
        Get
            Dim strNuevaCad = _strDataEAP
            _strDataEAP = ""
            Return strNuevaCad
        End Get
    End Property
    ''' <summary>
    ''' These read-write properties only wrap their fields. Values are stored and returned
    ''' unchanged, and nothing is cleared on read.
    ''' </summary>
    Private Property EsEludido As Boolean
        Get
            Return _esEludido
        End Get
        Set(value As Boolean)
            _esEludido = value
        End Set
    End Property
    Private Property MsjDisplayLED As String
        Get
            Return _msjDisplayLED
        End Get
        Set(value As String)
            _msjDisplayLED = value
        End Set
    End Property
    Private Property IPtlpvalido As Boolean
        Get
            Return _iptlpvalido
        End Get
        Set(value As Boolean)
            _iptlpvalido = value
        End Set
    End Property
    Private Property CargandoToll As Boolean
        Get
            Return _cargandoToll
        End Get
        Set(value As Boolean)
            _cargandoToll = value
        End Set
    End Property
    ''' <summary>
    ''' Back to the consuming pattern: each read returns the stored value and empties it. A caller
    ''' that needs the value twice must keep its own copy.
    ''' </summary>
    Private ReadOnly Property LecturaTarjeta As String
        Get
            Dim strNuevaLectura = _lecturaTarjeta
            _lecturaTarjeta = ""
            Return strNuevaLectura
        End Get
    End Property
    Private ReadOnly Property RecibidoPE4 As String
        Get
            Dim strNuevaCad = _strDataPE4
            _strDataPE4 = ""
            Return strNuevaCad
        End Get
    End Property
#Disable Warning IDE1006 ' Estilos de nombres
    Private ReadOnly Property RecibidoUDPTitu As String
#Enable Warning IDE1006 ' Estilos de nombres
        Get
            Dim strnewDataUDPTitu = _strDataUDPTitu
            _strDataUDPTitu = ""
            Return strnewDataUDPTitu
        End Get
    End Property
#Disable Warning IDE1006 ' Estilos de nombres
    Private ReadOnly Property TextoTarjeta As String
#Enable Warning IDE1006 ' Estilos de nombres
        Get
            Dim strNuevaCadena = _textoTarjeta
            _textoTarjeta = ""
            Return strNuevaCadena
        End Get
    End Property
#Disable Warning IDE1006 ' Estilos de nombres
    Private ReadOnly Property TextoPisoEAP As String
#Enable Warning IDE1006 ' Estilos de nombres
        Get
            Dim strNuevaCadena = _textoPisoEAP
            _textoPisoEAP = ""
            Return strNuevaCadena
        End Get
    End Property
    Private ReadOnly Property TextoImpresora As String
        Get
            Dim strNuevaCadena = _textoImpresora
            _textoImpresora = ""
            Return strNuevaCadena
        End Get
    End Property
    Private ReadOnly Property TextoHiKVISION As String
        Get
            Dim strNuevaCadena = _textoHiKVISION
            _textoHiKVISION = ""
            Return strNuevaCadena
        End Get
    End Property
    ''' <summary>
    ''' Uses its own field, apart from TextoHiKVISION, so the two buffers are consumed
    ''' independently.
    ''' </summary>
    Private ReadOnly Property TextoHiKVISION2 As String
        Get
            Dim st = _textoHiKVISION2
            _textoHiKVISION2 = ""
            Return st
        End Get
    End Property
#Disable Warning IDE1006 ' Estilos de nombres
    Private ReadOnly Property CadenaConsola As String
#Enable Warning IDE1006 ' Estilos de nombres
        Get
            Dim strnuevaCad = _cadenaConsola
            _cadenaConsola = ""
            Return strnuevaCad
        End Get
    End Property
    Private ReadOnly Property TextoTelepeaje As String
        Get
            Dim strNuevaCadena = _textoTelepeaje
            _textoTelepeaje = ""
            Return strNuevaCadena
        End Get
    End Property
    Private ReadOnly Property RecibidoLectCodBar As String
        Get
            Dim strnewData = _strDataLectorCodBar
            _strDataLectorCodBar = ""
            Return strnewData
        End Get
    End Property
#Disable Warning IDE1006 ' Estilos de nombres
    Private ReadOnly Property StrTelepeaje As String
#Enable Warning IDE1006 ' Estilos de nombres
        Get
            Dim strNuevaCadena = _strTelepeaje
            _strTelepeaje = ""
            Return strNuevaCadena
        End Get
    End Property
    ''' <summary>
    ''' Returns True only when the DataSet exists, has at least one table, and its first table has
    ''' at least one row. Any later tables are ignored, so a set whose first table is empty returns
    ''' False even if another table has rows.
    ''' </summary>
    Private Function EsFuenteDatosValido(datSet As DataSet) As Boolean
        Try
            ' The order of the checks matters. The Nothing check must run before Tables is
            ' touched, and the table count before Tables(0), so each step can rely on the previous
            ' one.
            If (datSet Is Nothing) Then Return False
            If (Not datSet.Tables.Count > 0) Then Return False
            If (Not datSet.Tables(0).Rows.Count > 0) Then Return False
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
