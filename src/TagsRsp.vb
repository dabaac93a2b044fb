' Declares the native entry points of MasterRD.dll for a contactless card reader. They cover
' opening and closing the serial link, setting the reader type, and switching the antenna, beep
' and light. They also cover ISO 14443 card commands (request, anticollision, select, key
' authentication, block read and write, Ultralight page write, halt) and ISO 15693 commands
' (inventory, select, quiet, reset, block read, write and lock, AFI and DSFID). Each function
' returns an Integer status, which callers must inspect themselves. Option Strict Off lets callers
' pass Integer values into the Short and Byte parameters unconverted; a value that does not fit
' fails only at run time.
Option Strict Off
Option Explicit On
''' <summary>
''' As a Module, its declarations are shared and callable anywhere in the project without
''' qualification. Each Declare binds at its first call, so a missing MasterRD.dll or entry point
''' raises DllNotFoundException or EntryPointNotFoundException then, not at startup. Buffers such as
''' buff, pSnr, pUID and key are ByRef Byte rather than arrays, so each is marshaled as a pointer to
''' one byte. How much the library reads or writes from there depends on the command and on lengths
''' like srclen or pLen. ISO 14443 cards follow the standard order: rf_request, rf_anticoll,
''' rf_select, rf_M1_authentication2, rf_M1_read or rf_M1_write, then rf_halt.
''' </summary>
Module TagsRsp

    '********************************************************************************** '
    '                                  INICIOS Y CIERRES                                '
    '********************************************************************************** '

    '---------------------------------------- '
    '   INICIAR COMUNICACION RS232            '
    '---------------------------------------- '
    '--------------------------------------------------------------------------
    'função: INICIAR COMUNICACION
    '--------------------------------------------------------------------------
    Public Declare Function rf_init_com Lib "MasterRD.dll" (ByVal port As Integer, ByVal baud As Integer) As Integer

    ''' <summary>
    ''' Takes no port or device argument, so it closes whatever link the library opened through
    ''' rf_init_com. Call it once the reader is no longer needed so the serial port is released.
    ''' </summary>
    Public Declare Function rf_ClosePort Lib "MasterRD.dll" () As Integer


    '---------------------------------------- '
    '   ASIGNAR TIPO DE LECTOR                '
    '---------------------------------------- '
    '--------------------------------------------------------------------------
    'função: ASSIGNAR TIPO DE LECTOR
    Public Declare Function rf_init_type Lib "MasterRD.dll" (ByVal icdev As Short, ByVal block As Byte) As Integer

    '********************************************************************************** '
    '                        ACTIVACION O DESACTIVACION DE DISPOSITIVOS                 '
    '********************************************************************************** '

    '---------------------------------------- '
    '   ACTIVAR DESACTIVAR ANTENA             '
    '---------------------------------------- '
    '--------------------------------------------------------------------------
    'função: ACTIVAR DESACTIVAR ANTENA
    '--------------------------------------------------------------------------
    Public Declare Function rf_antenna_sta Lib "MasterRD.dll" (ByVal icdev As Short, ByVal antena As Byte) As Integer

    '---------------------------------------- '
    '   ACTIVAR BEEP                          '
    '---------------------------------------- '
    '--------------------------------------------------------------------------
    'função: ACTIVAR Y APAGAR INDICADOR EDSONANO
    '--------------------------------------------------------------------------
    Public Declare Function rf_beep Lib "MasterRD.dll" (ByVal icdev As Short, ByVal tiempo As Byte) As Integer

    '---------------------------------------- '
    '   ACTIVAR LED                           '
    '---------------------------------------- '
    '--------------------------------------------------------------------------
    'função: ACTIVAR Y APAGAR INDICADOR EDSONANO
    '--------------------------------------------------------------------------
    Public Declare Function rf_light Lib "MasterRD.dll" (ByVal icdev As Short, ByVal color As Byte) As Integer


    '********************************************************************************** '
    '                                      FUNCIONES DEL 14443                          '
    '********************************************************************************** '

    '---------------------------------------- '
    '   PREPARACION DE LA TAG                 '
    '---------------------------------------- '
    '--------------------------------------------------------------------------
    'função: PETICION DE INADIN MIFARE
    '--------------------------------------------------------------------------
    Public Declare Function rf_request Lib "MasterRD.dll" (ByVal icdev As Short, ByVal model As Byte, ByRef TagType As Short) As Integer

    '--------------------------------------------------------------------------
    'função: ANTI-COLISION MIFARE
    '--------------------------------------------------------------------------
    Public Declare Function rf_anticoll Lib "MasterRD.dll" (ByVal icdev As Short, ByVal bcnt As Byte, ByRef ppsnr As Byte, ByRef pRLength As Byte) As Integer


    '--------------------------------------------------------------------------
    'função: FUNCIÓN DE SELECCIÓN DE CARTAO DE 14443 MIFARE
    '--------------------------------------------------------------------------
    Public Declare Function rf_select Lib "MasterRD.dll" (ByVal icdev As Short, ByRef pSnr As Byte, ByVal srclen As Byte, ByRef size As Byte) As Integer


    '--------------------------------------------------------------------------
    'função: AUTENTIFICACION CHAVE Y BLOQUEO
    '--------------------------------------------------------------------------
    Public Declare Function rf_M1_authentication2 Lib "MasterRD.dll" (ByVal icdev As Short, ByVal model As Byte, ByVal block As Byte, ByRef key As Byte) As Integer


    '--------------------------------------------------------------------------
    'função: LECTURA DE BLOQUEO
    '--------------------------------------------------------------------------
    Public Declare Function rf_M1_read Lib "MasterRD.dll" (ByVal icdev As Short, ByVal block As Byte, ByRef buff As Byte, ByRef pLen As Byte) As Integer


    '--------------------------------------------------------------------------
    'função: ESCRITURA EN BLOQUEO
    '--------------------------------------------------------------------------
    Public Declare Function rf_M1_write Lib "MasterRD.dll" (ByVal icdev As Short, ByVal block As Byte, ByRef buff As Byte) As Integer

    '--------------------------------------------------------------------------
    'função: ESCRITURA DE PAGINA PARA 14443-A ULTRALIGHT
    '--------------------------------------------------------------------------
    Public Declare Function rf_ul_write Lib "MasterRD.dll" (ByVal icdev As Short, ByVal page As Byte, ByRef pData As Byte) As Integer


    '--------------------------------------------------------------------------
    'função: PARA DE 14443
    '--------------------------------------------------------------------------
    Public Declare Function rf_halt Lib "MasterRD.dll" (ByVal icdev As Short) As Integer


    '--------------------------------------------------------------------------
    ''  funcionando DE LEITURA DEl DS1302
    'nño tiene documentación para que no se puede ver their funcionando
    Public Declare Function ReadTime Lib "MasterRD.dll" (ByVal icdev As Short, ByRef buff As Byte, ByRef pLen As Byte) As Integer


    '--------------------------------------------------------------------------
    ''  FECHA DEL DS1302 DE ESCRITURA PARA
    'nño tiene documentación para que no se puede ver their funcionando
    Public Declare Function WriteTime Lib "MasterRD.dll" (ByVal icdev As Short, ByRef buff As Byte) As Integer


    '********************************************************************************** '
    '                                  FUNCION ISO15693                                '
    '********************************************************************************** '

    '--------------------------------------------------------------------------
    ''  FUNCIÓN DE LA INVENTARIO
    'función: 15693 catastro 1
    '--------------------------------------------------------------------------
    Public Declare Function ISO15693_Inventorys Lib "MasterRD.dll" (ByVal icdev As Short, ByRef buff As Byte, ByRef pLen As Byte) As Integer


    '--------------------------------------------------------------------------
    ''  DE LA FUNCIÓN DE INVENTARIO
    'función: 15693 catastro 2
    '--------------------------------------------------------------------------
    Public Declare Function ISO15693_Inventory Lib "MasterRD.dll" (ByVal icdev As Short, ByRef buff As Byte, ByRef pLen As Byte) As Integer

    '--------------------------------------------------------------------------
    'funazão: INFORMAÇÔES ABOUT THE SISTEMA 15693
    '--------------------------------------------------------------------------
    Public Declare Function ISO15693_Get_System_Information Lib "MasterRD.dll" (ByVal icdev As Short, ByVal model As Byte, ByRef pUID As Byte, ByRef pData As Byte, ByRef pLen As Byte) As Integer


    '--------------------------------------------------------------------------
    'função: SELECCIONA EL UID ESPECIFICADO
    '--------------------------------------------------------------------------
    Public Declare Function ISO15693_Select Lib "MasterRD.dll" (ByVal icdev As Short, ByRef pUID As Byte) As Integer


    '--------------------------------------------------------------------------
    'função: FUNCIÓN DE Mantenganse TRANQUILOS
    '--------------------------------------------------------------------------
    Public Declare Function ISO15693_Stay_Quiet Lib "MasterRD.dll" (ByVal icdev As Short, ByRef pUID As Byte) As Integer

    '--------------------------------------------------------------------------
    'função: PARA PREDETERMINADO EL ESTADO
    '--------------------------------------------------------------------------
    Public Declare Function ISO15693_Reset_To_Ready Lib "MasterRD.dll" (ByVal icdev As Short, ByVal model As Byte, ByRef pUID As Byte) As Integer


    '--------------------------------------------------------------------------
    'função: LECTURA DE BLOQUEOS PROTEGIDOS
    '--------------------------------------------------------------------------
    Public Declare Function ISO15693_Get_Block_Security Lib "MasterRD.dll" (ByVal icdev As Short, ByVal model As Byte, ByRef pUID As Byte, ByVal block As Byte, ByVal number As Byte, ByRef pData As Byte, ByRef pLen As Byte) As Integer

    '--------------------------------------------------------------------------
    'função: LECTURA DE BLOQUEO
    '--------------------------------------------------------------------------
    Public Declare Function ISO15693_Read Lib "MasterRD.dll" (ByVal icdev As Short, ByVal model As Byte, ByRef pUID As Byte, ByVal block As Byte, ByVal number As Byte, ByRef pData As Byte, ByRef pLen As Byte) As Integer

    '--------------------------------------------------------------------------
    'função: ESCRITURA EN BLOQUEO
    '--------------------------------------------------------------------------
    Public Declare Function ISO15693_Write Lib "MasterRD.dll" (ByVal icdev As Short, ByVal model As Byte, ByRef pUID As Byte, ByVal block As Byte, ByRef pData As Byte) As Integer


    '--------------------------------------------------------------------------
    'función: FIJACIÓN DE DÍGITOS EN AFI
    '--------------------------------------------------------------------------
    Public Declare Function ISO15693_Write_AFI Lib "MasterRD.dll" (ByVal icdev As Short, ByVal model As Byte, ByRef pUID As Byte, ByVal AFI As Byte) As Integer

    '--------------------------------------------------------------------------
    'función: BLOQUEO DE LECTURA
    '--------------------------------------------------------------------------
    Public Declare Function ISO15693_Lock_Block Lib "MasterRD.dll" (ByVal icdev As Short, ByVal model As Byte, ByRef pUID As Byte, ByVal block As Byte) As Integer

    '--------------------------------------------------------------------------
    'función: BLOQUEO AFT
    '--------------------------------------------------------------------------
    Public Declare Function ISO15693_Lock_AFI Lib "MasterRD.dll" (ByVal icdev As Short, ByVal model As Byte, ByRef pUID As Byte) As Integer

    '--------------------------------------------------------------------------
    'función: FIJACIÓN DE DÍGITOS EN DSFID
    '--------------------------------------------------------------------------
    Public Declare Function ISO15693_Write_DSFID Lib "MasterRD.dll" (ByVal icdev As Short, ByVal model As Byte, ByRef pUID As Byte, ByVal DSFID As Byte) As Integer

    '--------------------------------------------------------------------------
    'función: BLOQUEO DE DSFID
    '--------------------------------------------------------------------------
    Public Declare Function ISO15693_Lock_DSFID Lib "MasterRD.dll" (ByVal icdev As Short, ByVal model As Byte, ByRef pUID As Byte) As Integer

    '--------------------------------------------------------------------------
    ''  SELECCIÓN FUNCIÓN DE 14443 MIFARE 15693.
    'función: 14443A ultraligero
    '--------------------------------------------------------------------------
    Public Declare Function rf_ul_select Lib "MasterRD.dll" (ByVal icdev As Short, ByRef pSnr As Byte, ByRef pLen As Byte) As Integer

End Module
