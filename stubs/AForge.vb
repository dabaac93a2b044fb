' Stand-in for AForge.Video.DirectShow (the DirectShow camera list of the AForge.NET library), which
' is Windows-only and cannot be had here. It finds no camera.
Imports System.Collections.ObjectModel

Namespace AForge.Video.DirectShow

    ''' <summary>
    ''' DirectShow device categories.
    ''' </summary>
    Public Class FilterCategory
        ''' <summary>
        ''' DirectShow's video input device category.
        ''' </summary>
        Public Shared ReadOnly VideoInputDevice As New Guid("860BB310-5D01-11D0-BD3B-00A0C911CE86")
    End Class

    ''' <summary>
    ''' One device of a category.
    ''' </summary>
    Public Class FilterInfo
        Public ReadOnly Property Name As String
    End Class

    ''' <summary>
    ''' The devices of a category. There is no DirectShow here, so the list is always empty.
    ''' </summary>
    Public Class FilterInfoCollection
        Inherits ReadOnlyCollection(Of FilterInfo)

        Public Sub New(ByVal categoria As Guid)
            MyBase.New(New List(Of FilterInfo))
        End Sub
    End Class

    ''' <summary>
    ''' A video capture device.
    ''' </summary>
    Public Class VideoCaptureDevice
    End Class

End Namespace
