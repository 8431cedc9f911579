' Plays a sound file given by path through System.Media.SoundPlayer, whose Play call returns
' without waiting for playback.
Option Strict On
Option Explicit On 

Public Class clsSound

    Public Sub New()
        MyBase.New()
    End Sub

    '***************************************************************
    '　音源ファイル内容解析
    Public Sub PlaySoundFile(ByVal sPathName As String)

        Dim MyPlayer As New System.Media.SoundPlayer(sPathName)

        MyPlayer.Play()

    End Sub

End Class
