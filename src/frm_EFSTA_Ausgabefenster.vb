''' <summary>
''' Statusfenster für den Datenverkehr mit dem EFSTA Register. mdl_EFSTA hängt die Anfragen und
''' Antworten an RichTextBox1 an, auch solange das Fenster verborgen ist.
''' </summary>
Public Class frm_EFSTA_Ausgabefenster

End Class
