''' <summary>
''' Shared references to the main windows and a speech voice.
''' </summary>
Module Forms
    Friend frmPeltazo As frmPeltazoGUI
    Friend frmAdd As frmAddFiles
    Friend frmPreferences As frmOptions
    Friend voice As SpeechLib.SpVoice
End Module
