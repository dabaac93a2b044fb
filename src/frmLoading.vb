''' <summary>
''' Declares the loading form; this code gives it no members or behavior.
''' </summary>
Friend Class frmLoading

End Class
