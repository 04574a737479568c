' Tests of Form3 and the program, under Xvfb: the timers tick while the test pumps messages.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit builds a new instance for each test, so each test gets its own temp folder from the
''' constructor, and Dispose deletes it afterwards.
''' </summary>
Public Class Form3Tests
    Implements IDisposable

    ReadOnly temp As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ReadOnly wav As String = Path.Combine(temp, "videoplayback.wav")

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(temp, "MEDIA-DOWNLOAD-LIST2", "song1"))
        ' Ten seconds of 16-bit mono silence at 8000 Hz: 16000 bytes a second, 128 kbits.
        Using w As New BinaryWriter(File.Create(wav))
            ' The RIFF size, 36 + 160000, is the whole 44-byte header plus the data, minus the 8
            ' bytes of "RIFF" and the size itself.
            w.Write("RIFF".ToCharArray()) : w.Write(36 + 160000) : w.Write("WAVEfmt ".ToCharArray()) : w.Write(16)
            ' PCM, one channel, 8000 Hz, a byte rate of 16000, 2-byte blocks, 16 bits; the player
            ' reads the byte rate at offset 28, and 16000 * 8 \ 1000 gives 128.
            w.Write(CShort(1)) : w.Write(CShort(1)) : w.Write(8000) : w.Write(16000) : w.Write(CShort(2)) : w.Write(CShort(16))
            ' 160000 data bytes / 16000 gives a length of 10 seconds, so positions stay single
            ' digits.
            w.Write("data".ToCharArray()) : w.Write(160000) : w.Write(New Byte(159999) {})
        End Using
        ' Forms made in this process see the same temp value that the child program gets through
        ' its own environment.
        Environment.SetEnvironmentVariable("temp", temp)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(temp, True)
    End Sub

    Sub WriteLink(link As String)
        File.WriteAllText(Path.Combine(temp, "MEDIA-DOWNLOAD-LIST2", "song1", "1.txt"), link)
    End Sub

    ''' <summary>
    ''' Label4 holds seconds: the cases expect 125 to show as 02:05 and 3725 as 01:02:05.
    ''' </summary>
    Shared Function Open(duration As String) As Form3
        Dim form As New Form3
        form.Show()
        form.Label1.Text = "song1"
        form.Label4.Text = duration
        Return form
    End Function

    ''' <summary>
    ''' DoEvents lets the form's timers tick. It returns the last check, so it gives False on
    ''' timeout; Pump(Function() False, 2.5) just waits.
    ''' </summary>
    Shared Function Pump(done As Func(Of Boolean), Optional seconds As Double = 10) As Boolean
        Dim limit As Date = Date.Now.AddSeconds(seconds)
        Do Until done() OrElse Date.Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return done()
    End Function

    Shared Function Xdotool(arguments As String) As String
        ' timeout stops a --sync search that never matches, and a nonzero exit fails the test.
        Using run As Process = Process.Start(New ProcessStartInfo("timeout", "20 xdotool " & arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output As String = run.StandardOutput.ReadToEnd()
            run.WaitForExit()
            Assert.Equal(0, run.ExitCode)
            Return output.Trim()
        End Using
    End Function

    <Fact>
    Public Sub ProgramOpensPlaysAndClosesOnEscape()
        Dim start As New ProcessStartInfo("mono", """" & GetType(Form3).Assembly.Location & """ song1 125") With {.UseShellExecute = False}
        start.EnvironmentVariables("temp") = temp
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Using program As Process = Process.Start(start)
            ' The link is written only once the window exists, so the program starts with no link
            ' file.
            Xdotool("search --sync --name ""^Opening music\.\.\.$""")
            WriteLink(wav)
            ' 128 comes from the WAV's byte rate and 02:05 from the argument 125.
            Dim window As String = Xdotool("search --sync --name ""^Playing\.\.\. 128 kbits - 00:0./02:05$""")
            Xdotool("key --window " & window & " Escape")
            Assert.True(program.WaitForExit(10000))
            Assert.Equal(0, program.ExitCode)
        End Using
    End Sub

    <Fact>
    Public Sub LinkIsPickedUpOnceWithoutLineBreaks()
        WriteLink(wav & vbCrLf)
        Using form As Form3 = Open("125")
            Assert.True(Pump(Function() form.AxWindowsMediaPlayer1.URL <> ""))
            Assert.Equal(wav, form.AxWindowsMediaPlayer1.URL)
            ' Rewriting the link must not change the URL the form already took.
            WriteLink(Path.Combine(temp, "other.wav"))
            Pump(Function() False, 2.5)
            Assert.Equal(wav, form.AxWindowsMediaPlayer1.URL)
        End Using
    End Sub

    <Theory>
    <InlineData("3725", "01:02:05")>
    <InlineData("125", "02:05")>
    Public Sub TitleShowsBitrateAndPositionOverDuration(duration As String, shown As String)
        WriteLink(wav)
        Using form As Form3 = Open(duration)
            Assert.True(Pump(Function() form.Text.StartsWith("Playing")))
            Assert.Matches("^Playing\.\.\. 128 kbits - 00:0\d/" & shown & "$", form.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MissingMediaShowsTheErrorThenTheStatus()
        WriteLink(Path.Combine(temp, "missing.wav"))
        Using form As Form3 = Open("125")
            ' The error title is expected first, then the player's status.
            Assert.True(Pump(Function() form.Text = "[An error occured]"))
            Assert.Equal("Media error", form.Label3.Text)
            Assert.True(Pump(Function() form.Text = "Media error"))
        End Using
    End Sub
End Class
