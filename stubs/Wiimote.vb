' Stand-in for the Wii balance board behind the WiimoteLib library, which talks to the board
' over Bluetooth through Windows. As a device it connects and reports what its public fields
' hold (0 at first); a test or a try sets them as the board's sensors would.
Namespace WiimoteLib

    Public Structure BalanceBoardSensorsF
        Public TopLeft As Single
        Public TopRight As Single
        Public BottomLeft As Single
        Public BottomRight As Single
    End Structure

    Public Structure BalanceBoardState
        Public SensorValuesKg As BalanceBoardSensorsF
        Public WeightKg As Single
    End Structure

    Public Class WiimoteState
        Public BalanceBoardState As BalanceBoardState
    End Class

    Public Class Wiimote
        Private ReadOnly LEDs(3) As Boolean

        Public ReadOnly Property WiimoteState As New WiimoteState

        Public Sub Connect()
        End Sub

        Public Sub Disconnect()
            SetLEDs(False, False, False, False)
        End Sub

        Public Sub SetLEDs(led1 As Boolean, led2 As Boolean, led3 As Boolean, led4 As Boolean)
            LEDs(0) = led1
            LEDs(1) = led2
            LEDs(2) = led3
            LEDs(3) = led4
        End Sub
    End Class

End Namespace
