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
        Public ReadOnly Property WiimoteState As New WiimoteState

        Public Sub Connect()
        End Sub

        Public Sub Disconnect()
        End Sub

        ''' <summary>The stand-in has no lights to switch.</summary>
        Public Sub SetLEDs(led1 As Boolean, led2 As Boolean, led3 As Boolean, led4 As Boolean)
        End Sub
    End Class

End Namespace
