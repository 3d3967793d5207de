' Speaks text aloud through one shared synthesizer that is reused across calls, or writes the
' spoken text to a wave file through its own short-lived synthesizer.
Imports System.Speech.Synthesis
Public Module GenSpeech

    Dim SynObj As New SpeechSynthesizer

    'uses speech synthesis in an easeer way
    Public Sub Speak(SayStr As String, Optional UseRat As Integer = 0)
        If IsValid(SayStr) = True Then
            ' A call made while the shared synthesizer is speaking or paused is dropped, not
            ' queued.
            If SynObj.State = SynthesizerState.Ready Then
                SynObj.Rate = UseRat    'speed of speech, default is 0
                SynObj.Volume = 100 'sets to maximum volume, range 0-100
                SynObj.SpeakAsync(SayStr)
            End If

        End If

    End Sub

    Public Sub Speak(SayStr As String, FilNam As String)

        ' Wave output is 8000 samples per second, 8 bits, one channel.
        Dim format As New System.Speech.AudioFormat.SpeechAudioFormatInfo(8000,
              System.Speech.AudioFormat.AudioBitsPerSample.Eight,
           System.Speech.AudioFormat.AudioChannel.Mono)

        Using synth As New SpeechSynthesizer()
            synth.SetOutputToWaveFile(FilNam, format)
            synth.Speak(SayStr)
        End Using


    End Sub

End Module
