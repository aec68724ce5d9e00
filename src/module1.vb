' Holds the state that the forms share: the chosen year, month and day, the card paging range and
' selection that yotei_Form2 reads and writes, and the image name and title of the chosen card.
' SoundHelpers declares PlaySound from coredll.dll together with its flag values. Because the enum
' carries the Flags attribute, those values can be OR-ed together.
Imports System.Resources
Imports System.Runtime.InteropServices
Module Module1

    Public myYear As Integer
    Public myMonth As Integer
    Public selectMonth As Integer
    Public selectDate As Integer

    Public ImageNo As Integer
    ''' <summary>
    ''' keepPageCheck = 1 means the card range saved in begin and last is redrawn.
    ''' </summary>
    Public keepPageCheck As Integer
    Public pageNo As Integer
    Public selectedImageNo As Integer

    Public beginNo As Integer
    Public lastNo As Integer
    ''' <summary>
    ''' begin and last copy beginNo and lastNo when a card is tapped, so that the same range can be
    ''' drawn again later.
    ''' </summary>
    Public begin As Integer
    Public last As Integer

    Public formNo As Integer


    Public selectTitle As String

    Public showImage As String
    Public readImage As String
    Public readTitle As String

    Public nen As Integer
    Public tuki As Integer
    Public nenTukiCheck As Integer

    Public card_selectWav As String = "select.wav"
End Module

Public Class SoundHelpers

    Public Declare Function PlaySound Lib "coredll.dll" _
        Alias "PlaySound" (ByVal szSound As String, ByVal hMod As IntPtr, _
        ByVal flags As PlaySoundFlags) As Integer

    <Flags()> _
    Public Enum PlaySoundFlags As Integer
        SND_SYNC = 0
        SND_ASYNC = 1
        SND_NODEFAULT = 2
        SND_MEMORY = 4
        SND_LOOP = 8
        SND_NOSTOP = 16
        SND_NOWAIT = 8192
        SND_ALIAS = 65536
        SND_ALIAS_ID = 1114112
        SND_FILENAME = 131072
        SND_RESOURCE = 262148
    End Enum
End Class
