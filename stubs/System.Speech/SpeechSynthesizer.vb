' Stand-in for the speech device: System.Speech exists only on Windows. This small library holds only the
' members StudyPro calls. It makes no sound; it reports each word of the text it is given through
' SpeakProgress (with that word's CharacterPosition), in order, then completes.
Imports System.Threading

Namespace System.Speech.Synthesis

    Public Enum SynthesizerState
        Ready
        Speaking
    End Enum

    Public Class SpeakProgressEventArgs
        Inherits EventArgs
        Public ReadOnly Property CharacterPosition As Integer
        Public Sub New(Position As Integer)
            CharacterPosition = Position
        End Sub
    End Class

    Public Class SpeakCompletedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Cancelled As Boolean
        Public Sub New(Cancelled As Boolean)
            Me.Cancelled = Cancelled
        End Sub
    End Class

    Public Class SpeechSynthesizer
        Implements IDisposable

        Public Event SpeakProgress As EventHandler(Of SpeakProgressEventArgs)
        Public Event SpeakCompleted As EventHandler(Of SpeakCompletedEventArgs)

        Public Property Volume As Integer = 100
        Public Property Rate As Integer = 0
        Public ReadOnly Property State As SynthesizerState
            Get
                Return If(Speaking, SynthesizerState.Speaking, SynthesizerState.Ready)
            End Get
        End Property

        Private ReadOnly Context As SynchronizationContext = SynchronizationContext.Current
        Private Speaking As Boolean
        Private Cancel As Boolean

        ''' <summary>Reports every word, then returns.</summary>
        Public Sub Speak(TextToSpeak As String)
            Cancel = False
            Run(TextToSpeak, False)
        End Sub

        ''' <summary>Reports the words in the background, on the creator's thread when it has a message loop.</summary>
        Public Sub SpeakAsync(TextToSpeak As String)
            Cancel = False
            Speaking = True
            Dim Worker As New Thread(Sub() Run(TextToSpeak, True))
            Worker.IsBackground = True
            Worker.Start()
        End Sub

        Public Sub SpeakAsyncCancelAll()
            Cancel = True
        End Sub

        Private Sub Run(TextToSpeak As String, Async As Boolean)
            Speaking = True
            Dim Position As Integer = 0
            Dim Words As String() = If(TextToSpeak, "").Split(" "c)
            For Each Word In Words
                If Cancel Then Exit For
                If Word <> "" Then
                    Dim Args As New SpeakProgressEventArgs(Position)
                    Raise(Sub() RaiseEvent SpeakProgress(Me, Args), Async)
                    ' A word takes longer at a slower rate.
                    If Async Then Thread.Sleep(Math.Max(10, 120 - Rate * 10))
                End If
                Position += Word.Length + 1
            Next
            Dim WasCancelled As Boolean = Cancel
            Speaking = False
            Raise(Sub() RaiseEvent SpeakCompleted(Me, New SpeakCompletedEventArgs(WasCancelled)), Async)
        End Sub

        Private Sub Raise(Action As Action, Async As Boolean)
            If Async AndAlso Context IsNot Nothing Then
                Context.Send(Sub(State) Action(), Nothing)
            Else
                Action()
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Cancel = True
        End Sub
    End Class

End Namespace
