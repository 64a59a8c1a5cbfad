''' <summary>
''' Help > EVB Connections: which USB interface board pin goes to which EVB signal, as F0443 drives
''' them.
''' </summary>
Public Class f0443ConnectionHelp
    Inherits HelpDialog

    ''' <summary>
    ''' Each row pairs a pin with its EVB signal; port C packs two two-bit DSA3 fields in bits 4-5
    ''' and 6-7 beside four one-bit signals.
    ''' </summary>
    Public Sub New()
        ' HelpDialog keeps the designer width, sets the client height to 360, joins these lines
        ' with CrLf into txtHelp and puts the caret at the start on Load.
        MyBase.New("EVB Connections", 360, {
            "USB interface board (FT2232H)           EVB signal",
            "",
            "Channel A, port D (low byte)",
            "  bit 0                                 SCLK",
            "  bit 1                                 MOSI",
            "  bit 2                                 SPI/I3C select (low = SPI)",
            "  bit 3                                 CS0",
            "Channel A, port C (high byte)",
            "  bit 0                                 STBY_A",
            "  bit 1                                 STBY_B",
            "  bit 2                                 DSA1_A",
            "  bit 3                                 DSA1_B",
            "  bits 4-5                              DSA3_A",
            "  bits 6-7                              DSA3_B",
            "Channel B",
            "  every pin driven high                 level shifter"})
    End Sub

End Class
