''' <summary>
''' The output formats that frmMain offers and frmExport converts to.
''' </summary>
Public Enum FontFormat
    Microchip_AN1182
    FT800_L1
    BitPack_Normal
    BitPack_AA2
    BitPack_AA3
    BitPack_AA4
End Enum
