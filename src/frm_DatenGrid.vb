''' <summary>
''' Declares the frm_DatenGrid class; its body here adds no members.
''' </summary>
Public Class frm_DatenGrid

End Class
