''' <summary>
''' Help > Install IO Drivers: how to install FTDI's D2XX driver for the USB interface board.
''' </summary>
Public Class frmFtdiDriverHelp
    Inherits HelpDialog

    Public Sub New()
        MyBase.New("Install IO Drivers", 300, {
            "The USB interface board is an FTDI FT2232H. It needs FTDI's D2XX driver.",
            "",
            "1. Download the D2XX driver for your system from",
            "   http://www.ftdichip.com/Drivers/D2XX.htm",
            "2. Run the installer (or follow the installation guide on that page).",
            "3. Plug the USB interface board into a USB port.",
            "4. Restart this program. The board's serial number shows under",
            "   USB Interface Serial Number and the status strip reads",
            "   ""USB interface board connected."""})
    End Sub

End Class
