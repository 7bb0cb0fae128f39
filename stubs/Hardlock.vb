' Stand-in for the AKS Hardlock licence dongle and its maker's driver, which can't be had here.
' It finds no dongle and no licence: both checks always refuse.
Namespace BodyScanV2.Hardlock

    Public Enum TypeOfSoftware
        BodyScan = 1
        FootScan
        FoamScan
        OEM
    End Enum

    Public Structure LicenceStructure
        Public SoftwareKey As Boolean
        Public SoftwareType As TypeOfSoftware
        Public BodyScan As Integer
    End Structure

    Public Module AKSHardlock

        Public Licence As LicenceStructure

        ''' <summary>Reads the dongle; there is none, so nothing is read.</summary>
        Public Function HL_Auslesen() As Boolean
            Return False
        End Function

        ''' <summary>Checks the licence read from the dongle; there is none.</summary>
        Public Function Check_Licence() As Boolean
            Return False
        End Function

    End Module

End Namespace
