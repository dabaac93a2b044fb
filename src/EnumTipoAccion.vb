''' <summary>
''' Numbers each action kind explicitly from 0 through 18. The last two members are listed out of
''' value order, which has no effect because each carries its own value.
''' </summary>
Public Enum EnumTipoAccion As Integer
    NA = 0
    Abrir = 1
    Cerrar = 2
    FondoInicial = 3
    Retiro = 4
    ApagarMarquesina = 5
    PrenderMarquesina = 6
    ApagarMarquesinaIAV = 7
    PrenderMarquesinaIAV = 8
    ApagarBarreraPOS = 9
    MensajeCR = 10
    BloquearCarril = 11
    DesBloquearCarril = 12
    Normal = 13
    Mantenimiento = 14
    AbrirBarreraPos = 15
    MensajeID = 16
    ApagarBarreraPOS2 = 18
    AbrirBarreraPos2 = 17
End Enum
