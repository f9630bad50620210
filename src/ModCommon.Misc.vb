''' <summary>
''' Small shared helpers: random numbers, waiting, safe division, file deletion and speech through
''' the SpeechSynthesizer.
''' </summary>
Partial Module ModCommon

#Region "SECTION RANDOM, WAIT, MATH, FILES"
    Private ReadOnly RandomGen As New Random

    ''' <summary>A random whole number from Min to Max, both included.</summary>
    Public Function RandomGet(Min As Integer, Max As Integer) As Integer
        Return RandomGen.Next(Min, Max + 1)
    End Function

    ''' <summary>
    ''' A random index from Min to Max whose Used flag is still False; it is then marked used. When every
    ''' index in the span is used, NoneLeft is returned and nothing is marked.
    ''' </summary>
    Public Function RandomGetUsed(Min As Integer, Max As Integer, ByRef Used() As Boolean, NoneLeft As Integer) As Integer
        Dim Free As New List(Of Integer)
        For Ix As Integer = Min To Max
            If Not Used(Ix) Then Free.Add(Ix)
        Next
        If Free.Count = 0 Then Return NoneLeft
        Dim Pick As Integer = Free(RandomGen.Next(Free.Count))
        Used(Pick) = True
        Return Pick
    End Function

    ''' <summary>Pauses for Seconds; with DoEventsFlag the window keeps handling its messages meanwhile.</summary>
    Public Sub Wait(Seconds As Double, DoEventsFlag As Boolean)
        Dim Until As Date = Now.AddSeconds(Seconds)
        Do While Now < Until
            If DoEventsFlag Then Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Dividend / Divisor, or 0 when Divisor is 0.</summary>
    Public Function DivByZero(Dividend As Double, Divisor As Double) As Double
        If Divisor = 0 Then Return 0
        Return Dividend / Divisor
    End Function

    ''' <summary>Deletes the file when it exists.</summary>
    Public Sub FileDelete(File As String)
        If IO.File.Exists(File) Then IO.File.Delete(File)
    End Sub
#End Region

#Region "SECTION SPEECH"
    ' SpeechQuote speaks "reference. text" in one go; words before SpeechTextPosi belong to the
    ' reference and are not shown. SpeechBusy is True from the start of a quote until it completes or
    ' is reset.
    Private SpeechBusy As Boolean
    Private SpeechTextPosi As Integer

    Public Sub SpeechInit(Synth As System.Speech.Synthesis.SpeechSynthesizer, Volume As Integer, Rate As Integer)
        Synth.Volume = Volume
        Synth.Rate = Rate
    End Sub

    ''' <summary>
    ''' Speaks a verse's reference, then its text, and returns when it is done or SpeechReset halts it.
    ''' The window keeps handling its messages meanwhile, so the word events and Halt get through.
    ''' </summary>
    Public Sub SpeechQuote(Synth As System.Speech.Synthesis.SpeechSynthesizer, Refx As Integer, Text As String)
        Dim RefText As String = ModSt.RefxFormat(Refx, 0, ModSt.EnumRefStyle.Full).Replace(":", " ") & ". "
        SpeechTextPosi = RefText.Length
        RemoveHandler Synth.SpeakCompleted, AddressOf SpeechCompleted
        AddHandler Synth.SpeakCompleted, AddressOf SpeechCompleted
        ' A halted quote may still be winding down: its words must not show in this one.
        Do While Synth.State <> System.Speech.Synthesis.SynthesizerState.Ready
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        SpeechBusy = True
        Synth.SpeakAsync(RefText & Text)
        Do While SpeechBusy
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ' A halted quote's completion comes late; SpeechReset has already ended it.
    Private Sub SpeechCompleted(sender As Object, e As System.Speech.Synthesis.SpeakCompletedEventArgs)
        If Not e.Cancelled Then SpeechBusy = False
    End Sub

    ''' <summary>Stops what is being said; a SpeechQuote in progress returns.</summary>
    Public Sub SpeechReset(Synth As System.Speech.Synthesis.SpeechSynthesizer)
        Synth.SpeakAsyncCancelAll()
        SpeechBusy = False
    End Sub

    ''' <summary>True while a quote is being spoken.</summary>
    Public Function SpeechSpeaking() As Boolean
        Return SpeechBusy
    End Function

    ''' <summary>True when the word reported at CharacterPosition is a word of the verse text (not of its reference) and quoting goes on.</summary>
    Public Function SpeechWordSpoken(CharacterPosition As Integer, Quoting As Boolean) As Boolean
        Return Quoting AndAlso CharacterPosition >= SpeechTextPosi
    End Function

    ''' <summary>Says a card's word or phrase (Text), the one found at Refx, Wpos (Wlen words).</summary>
    Public Sub SpeechSayWord(Synth As System.Speech.Synthesis.SpeechSynthesizer, Refx As Integer, Wpos As Integer, Wlen As Integer, Text As String, Wait As Boolean)
        SpeechSpeak(Synth, Text, Wait)
    End Sub

    ''' <summary>Says Text; with Wait it returns when it is said, else at once.</summary>
    Public Sub SpeechSpeak(Synth As System.Speech.Synthesis.SpeechSynthesizer, Text As String, Wait As Boolean)
        If Wait Then
            Synth.Speak(Text)
        Else
            Synth.SpeakAsync(Text)
        End If
    End Sub
#End Region

End Module
