' Turns text into speech, either played asynchronously through one shared synthesizer or written
' synchronously to a wave file by a separate synthesizer.
Option Strict On
Option Explicit On
Imports System.Speech.AudioFormat
Imports System.Speech.Synthesis

Public Module GenSpeech
    Private SynObj As New SpeechSynthesizer()
    Public Sub Speak(SayStr As String, Optional UseRat As Integer = 0)
        ' A call made while the shared synthesizer is still speaking is dropped, not queued.
        If GenStrings.IsValid(SayStr) AndAlso SynObj.State = SynthesizerState.Ready Then
            SynObj.Rate = UseRat
            SynObj.Volume = 100
            SynObj.SpeakAsync(SayStr)
        End If
    End Sub
    Public Sub Speak(SayStr As String, FilNam As String)
        Dim SndFmt As New SpeechAudioFormatInfo(8000, AudioBitsPerSample.Eight, AudioChannel.Mono)
        ' This local synthesizer shadows the shared one, so sending its output to a file never
        ' redirects it.
        Using SynObj As New SpeechSynthesizer()
            SynObj.SetOutputToWaveFile(FilNam, SndFmt)
            SynObj.Speak(SayStr)
        End Using
    End Sub
End Module
