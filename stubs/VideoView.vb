' Stand-in for LibVLCSharp.WinForms.VideoView, which no package registry serves (LibVLCSharp itself is):
' a control that hands its own window to the media player, so the video shows in it.
Imports System.ComponentModel
Imports LibVLCSharp.Shared

Namespace LibVLCSharp.WinForms

    Public Class VideoView
        Inherits Control
        Implements ISupportInitialize

        Private _mediaPlayer As MediaPlayer

        Public Property MediaPlayer As MediaPlayer
            Get
                Return _mediaPlayer
            End Get
            Set(value As MediaPlayer)
                _mediaPlayer = value
                If IsHandleCreated Then AttachWindow()
            End Set
        End Property

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            AttachWindow()
        End Sub

        Private Sub AttachWindow()
            If _mediaPlayer Is Nothing Then Return
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                _mediaPlayer.XWindow = CUInt(Handle.ToInt64())
            Else
                _mediaPlayer.Hwnd = Handle
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
