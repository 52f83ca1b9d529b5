''' <summary>
''' The console key functions that Module1 calls. The device's library offers both, so these hand
''' on to USB5632E_AUX_kbhit and USB5632E_AUX_getch.
''' </summary>
Module Common_Module

    ''' <summary>
    ''' Nonzero while a key waits, 0 while none does. It does not wait itself.
    ''' </summary>
    Function _kbhit() As Integer
        Return USB5632E_AUX_kbhit()
    End Function

    ''' <summary>
    ''' Takes one key.
    ''' </summary>
    Function _getch() As Integer
        Return USB5632E_AUX_getch()
    End Function

End Module
