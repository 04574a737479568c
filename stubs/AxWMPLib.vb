' Stand-in for Windows Media Player's ActiveX control, which needs Windows and COM. It plays no
' sound: it opens the PCM WAV file that URL names (a path, or a file: or http: URL) and reports
' status, position and errors from that file.
Namespace AxWMPLib

    Public Class AxWindowsMediaPlayer
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Public Class PlayerSettings
            Public autoStart As Boolean
        End Class

        Public Class PlayerControls
            Friend started As Date
            Friend length As Double

            ' Seconds since playback started, never past the media's length; 0 before.
            Public ReadOnly Property currentPosition As Double
                Get
                    If started = Nothing Then Return 0
                    Return Math.Min((Date.Now - started).TotalSeconds, length)
                End Get
            End Property
        End Class

        Public Event StatusChange As EventHandler
        Public Event ErrorEvent As EventHandler

        Public Property OcxState As System.Windows.Forms.AxHost.State
        Public ReadOnly Property settings As New PlayerSettings
        Public ReadOnly Property Ctlcontrols As New PlayerControls
        Public ReadOnly Property status As String = ""
        Dim link As String = ""

        Public Property URL As String
            Get
                Return link
            End Get
            Set(value As String)
                link = value
                Dim media As New Uri(New Uri(Path.GetFullPath(".") & "/"), value)
                Try
                    Dim data As New MemoryStream
                    Using response As Net.WebResponse = Net.WebRequest.Create(media).GetResponse()
                        response.GetResponseStream().CopyTo(data)
                    End Using
                    Dim bytes() As Byte = data.ToArray()
                    Dim word = Function(at As Integer) System.Text.Encoding.ASCII.GetString(bytes, at, 4)
                    If word(0) <> "RIFF" OrElse word(8) <> "WAVE" Then
                        Throw New InvalidDataException()
                    End If
                    Dim byteRate As Integer = BitConverter.ToInt32(bytes, 28)
                    ' Chunks follow the RIFF header: an id of four letters, then its size.
                    Dim chunk As Integer = 12
                    Do While word(chunk) <> "data"
                        chunk += 8 + BitConverter.ToInt32(bytes, chunk + 4)
                    Loop
                    Ctlcontrols.length = BitConverter.ToInt32(bytes, chunk + 4) / byteRate
                    If settings.autoStart Then
                        Ctlcontrols.started = Date.Now
                        _status = "Playing '" & Path.GetFileNameWithoutExtension(media.AbsolutePath) & "' " & (byteRate * 8 \ 1000) & " kbits/second"
                        RaiseEvent StatusChange(Me, EventArgs.Empty)
                    End If
                Catch
                    _status = "Media error"
                    RaiseEvent StatusChange(Me, EventArgs.Empty)
                    RaiseEvent ErrorEvent(Me, EventArgs.Empty)
                End Try
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
