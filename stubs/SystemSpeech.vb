' Stand-in for System.Speech.Recognition (Windows speech recognition of .NET Framework), which Mono
' does not have. The engine can be set up and started, and it recognises nothing.

Namespace System.Speech.Recognition

    Public Class SpeechRecognitionEngine
        Implements IDisposable

        ''' <summary>
        ''' Raised for each recognised phrase, which is never.
        ''' </summary>
        Public Event SpeechRecognized As EventHandler(Of SpeechRecognizedEventArgs)

        Public Sub SetInputToDefaultAudioDevice()
        End Sub

        Public Sub LoadGrammar(ByVal gramatica As DictationGrammar)
        End Sub

        ''' <summary>
        ''' Starts listening. Nothing is ever recognised, so no phrase is reported.
        ''' </summary>
        Public Sub RecognizeAsync(ByVal modo As RecognizeMode)
        End Sub

        Public Sub RecognizeAsyncCancel()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' Free dictation grammar.
    ''' </summary>
    Public Class DictationGrammar
    End Class

    Public Enum RecognizeMode
        [Single]
        Multiple
    End Enum

    Public Class SpeechRecognizedEventArgs
        Inherits EventArgs

        Public ReadOnly Property Result As RecognitionResult
    End Class

    Public Class RecognitionResult
        Public ReadOnly Property Text As String
    End Class

End Namespace
