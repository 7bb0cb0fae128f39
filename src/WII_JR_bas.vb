Imports WiimoteLib

Module WII_JR_bas

    Public wm As Wiimote
    Public ws As WiimoteState

    ''' <summary>
    ''' Connects the balance board and keeps its state in ws. False when no board connects.
    ''' </summary>
    Function Connection() As Boolean
        wm = New Wiimote
        Try
            wm.Connect()
        Catch ex As Exception
            Return False
        End Try
        ws = wm.WiimoteState
        SetLED(True)
        Return True
    End Function

    Sub SetLED(ByVal onoff As Boolean)
        wm.SetLEDs(onoff, False, False, False)
    End Sub

End Module
