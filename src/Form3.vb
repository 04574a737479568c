' Plays a media link that another process writes to a temp folder, and shows playback progress in
' the window title. On load, the form reads an id and a duration in seconds from the command line.
' Timer1 polls for the link file named by the id, loads its URL into the player and then starts
' Timer2, which formats position and duration on each tick. The player's status text, kept in
' Label3, decides whether the title shows progress or that status as is.
Imports System
Imports System.IO

Public Class Form3
    Dim fn As String = ""

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf Form3_Load
    End Sub

    Private Sub Form3_Load(sender As Object, e As EventArgs)
        ' The media id and the song's duration in seconds come from the command line.
        Label1.Text = My.Application.CommandLineArgs(0)
        Label4.Text = My.Application.CommandLineArgs(1)
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Dir returns an empty string when nothing matches, so the timer keeps polling until
        ' %TEMP%\MEDIA-DOWNLOAD-LIST2\<id>\1.txt exists.
        If Dir(Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text & "\" & "1.txt") <> "" Then
            ' Stopping first keeps later ticks from re-reading the file and reloading the player.
            Timer1.Stop()
            Dim linkFile As String = Environ("temp") & "\MEDIA-DOWNLOAD-LIST2\" & Label1.Text & "\" & "1.txt"
            Using reader As New StreamReader(linkFile)
                Label2.Text = reader.ReadToEnd()
                AxWindowsMediaPlayer1.settings.autoStart = True
                ' Removing line feeds and carriage returns lets the whole file, including any
                ' trailing newline, serve as one URL.
                Label2.Text = Replace(Label2.Text, vbLf, "")
                Label2.Text = Replace(Label2.Text, vbCr, "")
                AxWindowsMediaPlayer1.URL = Label2.Text
                ' Progress formatting begins only after a URL has been assigned.
                Timer2.Start()
            End Using
        End If
    End Sub
    Dim nTimeInSeconds As Long
    Dim hours1 As String
    Dim minutes1 As String
    Dim seconds1 As String
    Dim nHours As Long
    Dim nMinutes As Long
    Dim nSeconds As Long
    Dim positionText As String
    Dim title3 As String
    Dim durationText As String = ""
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick


        ' currentPosition is in seconds, rounded into a Long. For 3725 seconds: 1 hour, leaving
        ' 125, then 2 minutes and 5 seconds, shown as "01:02:05". For 125 seconds the zero hours
        ' are dropped, giving "02:05".
        nTimeInSeconds = AxWindowsMediaPlayer1.Ctlcontrols.currentPosition
        nHours = nTimeInSeconds \ 3600
        nTimeInSeconds = nTimeInSeconds Mod 3600
        nMinutes = nTimeInSeconds \ 60
        nSeconds = nTimeInSeconds Mod 60
        hours1 = CStr(nHours)
        minutes1 = CStr(nMinutes)
        seconds1 = CStr(nSeconds)
        If nHours.ToString.Length = 1 Then
            hours1 = "0" & nHours
        End If
        If nMinutes.ToString.Length = 1 Then
            minutes1 = "0" & nMinutes
        End If
        If nSeconds.ToString.Length = 1 Then
            seconds1 = "0" & nSeconds
        End If
        If hours1 = "00" Then
            positionText = minutes1 & ":" & seconds1
        End If
        If hours1 <> "00" Then
            positionText = hours1 & ":" & minutes1 & ":" & seconds1
        End If

        ' The label text is converted implicitly, so it must hold a whole number of seconds, or
        ' the conversion throws.
        nTimeInSeconds = Label4.Text
        nHours = nTimeInSeconds \ 3600
        nTimeInSeconds = nTimeInSeconds Mod 3600
        nMinutes = nTimeInSeconds \ 60
        nSeconds = nTimeInSeconds Mod 60
        hours1 = CStr(nHours)
        minutes1 = CStr(nMinutes)
        seconds1 = CStr(nSeconds)
        If nHours.ToString.Length = 1 Then
            hours1 = "0" & nHours
        End If
        If nMinutes.ToString.Length = 1 Then
            minutes1 = "0" & nMinutes
        End If
        If nSeconds.ToString.Length = 1 Then
            seconds1 = "0" & nSeconds
        End If
        If hours1 = "00" Then
            durationText = minutes1 & ":" & seconds1
        End If
        If hours1 <> "00" Then
            durationText = hours1 & ":" & minutes1 & ":" & seconds1
        End If
        ' For this status, the third space-separated word is shown as the bitrate, so the text
        ' needs at least three words.
        If InStr(Label3.Text, "videoplayback'") > 0 Then
            Dim split_array() As String
            split_array = Split(Label3.Text, " ")
            Dim bitrate As String = split_array(2)
            Text = "Playing... " & bitrate & " kbits - " & positionText & "/" & durationText
        Else
            Text = Label3.Text
        End If

    End Sub

    Private Sub AxWindowsMediaPlayer1_StatusChange(sender As Object, e As EventArgs) Handles AxWindowsMediaPlayer1.StatusChange
        ' StatusChange refreshes the text that Timer2 reads on each tick.
        Label3.Text = AxWindowsMediaPlayer1.status.ToString()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub AxWindowsMediaPlayer1_ErrorEvent(sender As Object, e As EventArgs) Handles AxWindowsMediaPlayer1.ErrorEvent
        ' Any later Timer2 tick overwrites this message.
        Text = "[An error occured]"
    End Sub

    Private Sub AxWindowsMediaPlayer1_Enter(sender As Object, e As EventArgs) Handles AxWindowsMediaPlayer1.Enter

    End Sub
End Class
