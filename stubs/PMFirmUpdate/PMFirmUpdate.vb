' Stand-in for PMFirmUpdate, the meter's firmware updater that File > Firmware Update starts from
' PowerMaster's folder; these machines have neither the updater nor a meter to load. It only says
' what it is.
Module PMFirmUpdate
    Sub Main()
        Console.WriteLine("PMFirmUpdate stand-in: the firmware updater is not on this machine; no firmware was loaded.")
    End Sub
End Module
