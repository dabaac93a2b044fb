' Decides, from the session's lane type (_sesion.TipoTXT) and the vehicle code shown in
' lblVehiculoPRE, whether the vehicle is accepted for TAG or RSP handling. Option Compare Text
' makes every string = and Select Case comparison in this file ignore case, so "psm" matches "PSM"
' and "t01a" matches "T01A".
Option Compare Text
#Region " - Opciones -"
Option Strict Off
Option Explicit On
#End Region
#Region " - Librerias -"
Imports System.IO.Ports
Imports Peaje.General
Imports Negocio.modSistema
Imports Negocio
Imports Negocio.Entidades
Imports Negocio.Reportes
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports AxWEBWATCH2Lib
Imports System.Data.SqlClient
Imports cpIntegracionEMV
#End Region
Partial Public Class frmCarril
    Inherits System.Windows.Forms.Form


#Region " - Metodos -"

    Public Function EsVehiculoValidoTAG() As Boolean

        Dim boolResultado As Boolean = False

        Try

            Dim strVehiculoMostrador As String = lblVehiculoPRE.Text
            Dim strTipoCarril As String = _sesion.TipoTXT.ToUpper
            ' Only the four lane types listed give True; any other value, including empty text,
            ' leaves the result False.
            Select Case strTipoCarril
                Case "PSM"
                    boolResultado = True
                Case "PSL", "PLB", "PSB"
                    boolResultado = True
                Case Else
                    'nada
            End Select

            Return boolResultado

        Catch ex As Exception
            ' Any failure while reading the session or label ends here with False, because the
            ' result has not been set yet.
            Return boolResultado
        End Try

    End Function

    Public Function EsVehiculoValidoRSP() As Boolean

        Dim boolResultado As Boolean = False

        Try

            Dim strVehiculoMostrador As String = lblVehiculoPRE.Text
            Dim strTipoCarril As String = _sesion.TipoTXT

            ' The six listed lane types accept only the codes T01A or T01L01A. For example, PCA
            ' with T01L01A gives True, while PCA with T02A gives False.
            Select Case strTipoCarril

                Case "PSM"
                    If strVehiculoMostrador = "T01A" Or strVehiculoMostrador = "T01L01A" Then
                        boolResultado = True
                    End If

                Case "PLB"
                    If strVehiculoMostrador = "T01A" Or strVehiculoMostrador = "T01L01A" Then
                        boolResultado = True
                    End If

                Case "PSB"
                    If strVehiculoMostrador = "T01A" Or strVehiculoMostrador = "T01L01A" Then
                        boolResultado = True
                    End If

                Case "PSL"
                    If strVehiculoMostrador = "T01A" Or strVehiculoMostrador = "T01L01A" Then
                        boolResultado = True
                    End If

                Case "PCA"
                    If strVehiculoMostrador = "T01A" Or strVehiculoMostrador = "T01L01A" Then
                        boolResultado = True
                    End If

                Case "PAH"
                    If strVehiculoMostrador = "T01A" Or strVehiculoMostrador = "T01L01A" Then
                        boolResultado = True
                    End If

                Case Else
                    ' Lane types that are not listed accept every vehicle code, so an unknown or
                    ' empty type returns True.
                    boolResultado = True

            End Select

            Return boolResultado

        Catch ex As Exception
            ' Reaching here returns False, since an exception can only be raised before any
            ' assignment.
            Return boolResultado
        End Try

    End Function


#End Region

End Class
