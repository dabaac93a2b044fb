' Stand-in for System.Speech.Recognition (Windows speech recognition of .NET Framework), which Mono
' does not have. The engine can be set up and started, and it recognises nothing.

Namespace System.Speech.Recognition

    Public Class SpeechRecognitionEngine
        Public Sub SetInputToDefaultAudioDevice()
        End Sub

        Public Sub LoadGrammar(ByVal gramatica As DictationGrammar)
        End Sub

        ''' <summary>
        ''' Starts listening. Nothing is ever recognised, so no phrase is reported.
        ''' </summary>
        Public Sub RecognizeAsync(ByVal modo As RecognizeMode)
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
