' Plays the temporary binary file from the program folder in an embedded media player; Release
' clears its URL.
Namespace TableEditor
Public Class TEMediaPlayerForm

    Public Sub Play()
        AxWindowsMediaPlayer1.URL = IO.Path.Combine(Application.StartupPath, TEConst.FILE_TEMP_BINARY)
    End Sub

    Public Sub Release()
        AxWindowsMediaPlayer1.URL = Nothing
    End Sub

End Class
End Namespace
