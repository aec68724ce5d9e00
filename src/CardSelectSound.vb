' Plays the given wave file by passing it to the PlaySound member inherited from SoundHelpers,
' together with the filename and asynchronous flags.
Imports System.Runtime.InteropServices

Public Class CardSelectSound
    Inherits SoundHelpers
    ''' <summary>
    ''' 1.	呼出シーン：演出開始時、脱衣スタート　
    ''' </summary>
    ''' <param name="strFileName">wav file</param>
    Public Sub Owari_Play(ByVal strFileName As String)
        Dim sngFLAG As Integer

        ' Both flags are merged by bitwise Or into one integer value.
        sngFLAG = PlaySoundFlags.SND_FILENAME Or _
             PlaySoundFlags.SND_ASYNC
        Me.PlaySound(strFileName, System.IntPtr.Zero, sngFLAG)

    End Sub


End Class
