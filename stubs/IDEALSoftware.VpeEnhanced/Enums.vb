' Stand-in for the VPE report engine (IDEALSoftware.VpeEnhanced): the enums its callers use.
' No WinForms type name (BorderStyle etc.) may be declared in this namespace.
Namespace IDEALSoftware.VpeEnhanced

    Public Enum TextAlignment
        Left
        Right
        Center
    End Enum

    Public Enum PageFormat
        A4
        UserDefined
    End Enum

    Public Enum ScaleMode
        FullPage
        PageWidth
    End Enum

    Public Enum BarcodeType
        Code128
    End Enum

    Public Enum BarcodeAlignment
        Center
    End Enum

    ' Callers only assign the number 20 ("kein Offset"); the value is kept and has no effect.
    Public Enum PrintOptions As Integer
        None = 0
    End Enum

End Namespace
