''' <summary>
''' A fare. As a calculator, CalcularTarifa finds the fare of a vehicle class and payment type in the
''' lane's fare table (the rows CargarTarifas reads from Tarifa) and works out the extra-axle charge.
''' As a row, the fare editor and the fare synchronisation fill the Tarifa columns and hand the
''' object to ConexionDatos.GuardarDatosTarifa. A value type: the fare screens declare their row
''' without New and fill it in place.
''' </summary>
Public Structure Tarifa

#Region " Row of the Tarifa table "

    Public Property CasetaID As Integer
    Public Property TramoID As Integer
    Public Property TipoPagoID As String
    ''' <summary>
    ''' Class key of the fare table: type and class letter, for example "T01A" or "T09C".
    ''' </summary>
    Public Property VehiculoID As String
    Public Property Importe As Decimal
    Public Property FechaInicio As Date
    Public Property FechaFin As Date
    ''' <summary>
    ''' Charge of each extra light axle (classes A and M).
    ''' </summary>
    Public Property ImporteEjeLigero As Decimal
    ''' <summary>
    ''' Charge of each extra heavy axle (classes B and C).
    ''' </summary>
    Public Property ImporteEjePesado As Decimal
    Public Property Activo As Boolean
    ''' <summary>
    ''' True while a new fare set is being written beside the one in force.
    ''' </summary>
    Public Property Enproceso As Boolean
    ''' <summary>
    ''' True when the extra-axle charges were set per class (frmEdicionTarifa) rather than one pair
    ''' for every class.
    ''' </summary>
    Public Property MEE As Boolean

#End Region

#Region " Result of CalcularTarifa "

    ''' <summary>
    ''' Fare of the vehicle without extra axles.
    ''' </summary>
    Public Property ImporteVehiculo As Decimal
    ''' <summary>
    ''' Charge of one extra axle of the vehicle's axle type.
    ''' </summary>
    Public Property TarifaEE As Decimal
    ''' <summary>
    ''' Number of extra axles in the classification.
    ''' </summary>
    Public Property CantidadEjesEE As Integer
    ''' <summary>
    ''' TarifaEE times CantidadEjesEE.
    ''' </summary>
    Public Property ImporteEjesEE As Decimal
    ''' <summary>
    ''' "L" light or "P" heavy axles.
    ''' </summary>
    Public Property TipoEjeEE As String
    ''' <summary>
    ''' "OK" when the fare was found; otherwise why not.
    ''' </summary>
    Public Property Msj As String

#End Region

    ''' <summary>
    ''' Works out the fare of a classification on the lane's plaza and section for a payment type.
    ''' The classification is either a class key ("T02B") or a class with extra axles: type, axle
    ''' type, two-digit extra-axle count and class letter, so "T01L03A" is a car with 3 extra light
    ''' axles (fare row "T01A") and "T09P05C" a 9-axle truck with 5 extra heavy axles (row "T09C").
    ''' tarifas holds the fare rows (CasetaID, TramoID, TipoPagoID, VehiculoID, Importe,
    ''' ImporteEjeLigero, ImporteEjePesado). The result is in ImporteVehiculo, TarifaEE,
    ''' CantidadEjesEE, ImporteEjesEE and TipoEjeEE; Msj is "OK" or the reason there is no fare, in
    ''' which case the amounts are 0. observacion is passed as "" by every caller and not used.
    ''' </summary>
    Public Sub CalcularTarifa(casetaID As Integer, tramoID As Integer, vehiculo As String, tipoPagoID As String,
                              tarifas As DataSet, Optional observacion As String = "")
        ImporteVehiculo = 0D
        TarifaEE = 0D
        CantidadEjesEE = 0
        ImporteEjesEE = 0D
        TipoEjeEE = String.Empty
        Msj = String.Empty

        Dim clase As String = If(vehiculo, String.Empty).Trim()
        If clase.Length < 4 Then
            Msj = "Clasificación no válida: " & clase
            Return
        End If
        Dim letra As String = clase.Substring(clase.Length - 1).ToUpperInvariant()
        Dim claveTarifa As String = clase.Substring(0, 3).ToUpperInvariant() & letra

        If clase.Length >= 7 Then
            TipoEjeEE = clase.Substring(3, 1).ToUpperInvariant()
            Dim ejes As Integer
            If Not Integer.TryParse(clase.Substring(4, 2), ejes) OrElse (TipoEjeEE <> "L" AndAlso TipoEjeEE <> "P") Then
                TipoEjeEE = String.Empty
                Msj = "Clasificación no válida: " & clase
                Return
            End If
            CantidadEjesEE = ejes
        Else
            TipoEjeEE = If(letra = "B" OrElse letra = "C", "P", "L")
        End If

        If tarifas Is Nothing OrElse tarifas.Tables.Count = 0 Then
            Msj = "Tarifas no cargadas."
            Return
        End If

        Dim fila As DataRow = Nothing
        For Each renglon As DataRow In tarifas.Tables(0).Rows
            If CInt(renglon("CasetaID")) = casetaID AndAlso CInt(renglon("TramoID")) = tramoID AndAlso
               String.Equals(CStr(renglon("VehiculoID")).Trim(), claveTarifa, StringComparison.OrdinalIgnoreCase) AndAlso
               String.Equals(CStr(renglon("TipoPagoID")).Trim(), If(tipoPagoID, String.Empty).Trim(), StringComparison.OrdinalIgnoreCase) Then
                fila = renglon
                Exit For
            End If
        Next
        If fila Is Nothing Then
            Msj = "Tarifa no encontrada para la clase " & clase & " y el tipo de pago " & tipoPagoID & "."
            CantidadEjesEE = 0
            Return
        End If

        ImporteVehiculo = ADecimal(fila("Importe"))
        TarifaEE = ADecimal(fila(If(TipoEjeEE = "P", "ImporteEjePesado", "ImporteEjeLigero")))
        ImporteEjesEE = TarifaEE * CantidadEjesEE
        Msj = "OK"
    End Sub

    Private Shared Function ADecimal(valor As Object) As Decimal
        Return If(IsDBNull(valor), 0D, Convert.ToDecimal(valor))
    End Function

End Structure
