' Stand-ins for the ActiveX player controls AxWMPLib.AxWindowsMediaPlayer (Windows Media Player) and
' AxRealAudioObjects.AxRealAudio (RealPlayer). There is no COM here and player programs are not
' rebuilt: each control only shows the name and size of the file it is given.

''' <summary>
''' What both player stand-ins share: the designer's initialization and the display of the file.
''' </summary>
Public Class PlayerStandIn
    Inherits Control
    Implements System.ComponentModel.ISupportInitialize

    Private strFile As String = ""

    Public Property OcxState() As AxHost.State

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub

    ''' <summary>
    ''' The file played, "" for none; its size is read once, so the file is not held open.
    ''' </summary>
    Protected Property PlayFile() As String
        Get
            Return strFile
        End Get
        Set(ByVal Value As String)
            strFile = Value
            Text = ""
            If Value.Length > 0 Then Text = Path.GetFileName(Value) & vbCrLf & New FileInfo(Value).Length & " bytes"
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub
End Class

Namespace AxWMPLib
    Public Class AxWindowsMediaPlayer
        Inherits PlayerStandIn

        Public Property URL() As String
            Get
                Return PlayFile
            End Get
            Set(ByVal Value As String)
                PlayFile = Value
            End Set
        End Property
    End Class
End Namespace

Namespace AxRealAudioObjects
    Public Class AxRealAudio
        Inherits PlayerStandIn

        Public Property ContainingControl() As ContainerControl

        ''' <summary>
        ''' Set as a path; read back as a URL, "file://" and the path.
        ''' </summary>
        Public Property Source() As String
            Get
                Return If(PlayFile.Length = 0, "", "file://" & PlayFile)
            End Get
            Set(ByVal Value As String)
                PlayFile = Value
            End Set
        End Property

        Public Sub DoPlay()
        End Sub

        Public Sub SetConsole(ByVal strConsole As String)
        End Sub

        Public Sub SetEnableContextMenu(ByVal blnEnable As Boolean)
        End Sub
    End Class
End Namespace
