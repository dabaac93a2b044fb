''' <summary>
''' Declares an empty public class with only the members inherited from Object.
''' </summary>
Public Class Reporte

End Class
