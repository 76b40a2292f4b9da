' Stand-in for the client library of the outside licence manager (BrimevioLicense.Manager), which
' talks to an RLM-style licence server ("port@host", handles, roaming, host id). This stand-in is a
' licence server that ALWAYS refuses: no single, floating, roaming or trial licence is ever granted,
' for any key, file, date or setting. Nothing is read from a licence file and no key exists.

Imports System.IO

Public Class Manager

    ' Seven names for three values: the settings file stores LicenseType 0 (none/trial), 1 (single), 2 (floating)
    Public Enum LicenseTypes
        Trial = 0
        Trial_license = 0
        TrialLicense = 0
        [Single] = 1
        SingleFile = 1
        SingleLicense = 1
        FloatingLicense = 2
    End Enum

    Public Sub New()
    End Sub

    'Sets an environment variable of this process (the licence client reads RLM_ROAM from it)
    Public Shared Sub SetEnvironmentVariableEx(ByVal sName As String, ByVal sValue As String)
        Environment.SetEnvironmentVariable(sName, sValue)
    End Sub

    'Folder of the licence files of a licence type, with a trailing separator; it may not exist
    Public Shared Function GetLicenseDataFolder(ByVal eType As LicenseTypes) As String
        Dim sFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Brimevio", "License")
        Select Case eType
            Case LicenseTypes.Single
                sFolder = Path.Combine(sFolder, "Single")
            Case LicenseTypes.FloatingLicense
                sFolder = Path.Combine(sFolder, "Floating")
            Case Else
                sFolder = Path.Combine(sFolder, "Trial")
        End Select
        Return sFolder & Path.DirectorySeparatorChar
    End Function

    'Refused: no licence file is ever valid
    Public Shared Function CheckSingleLicense(ByVal sLicenseFile As String, ByVal sProduct As String, ByVal sVersion As String, ByRef nDaysLeft As Integer, ByRef sLicenseType As String, ByRef sActivationKey As String, ByVal sHostID As String) As Boolean
        nDaysLeft = 0
        sLicenseType = ""
        sActivationKey = ""
        Return False
    End Function

    'No licence server is ever reached: the handle is always zero
    Public Shared Function GetRlmHandle(ByVal sServer As String, ByVal sPath As String) As IntPtr
        Return IntPtr.Zero
    End Function

    'Refused: zero means no licence was checked out
    Public Shared Function CheckOutFloatingLicense(ByVal hRlm As IntPtr, ByVal sProduct As String, ByVal sVersion As String, ByRef nDaysLeft As Integer, ByRef sLicenseType As String, ByRef sActivationKey As String, ByRef sLicenseID As String) As IntPtr
        nDaysLeft = 0
        Return IntPtr.Zero
    End Function

    Public Shared Sub CheckInFloatingLicense(ByVal hLicense As IntPtr, ByVal sProduct As String, ByVal sVersion As String, ByRef sError As String)
        sError = "no licence is checked out"
    End Sub

    Public Shared Sub CloseHandle(ByVal hHandle As IntPtr)
    End Sub

    'Refused: no licence is borrowed or returned
    Public Shared Function CheckOutRoamingLicense(ByVal sServer As String, ByVal sProduct As String, ByVal sVersion As String, ByVal nDays As Integer, ByRef sError As String) As String
        sError = "roaming licence refused"
        Return ""
    End Function

    Public Shared Function GetHostID() As String
        Return clsNetworkAdapter.GetHostID()
    End Function

    'Nothing: no licence is available
    Public Shared Function GetSingleLicenseInformation(ByVal sFolder As String, ByVal eType As LicenseTypes, ByVal sProduct As String, ByVal sVersion As String, ByRef bAvailable As Boolean) As clsLicenseInformation
        bAvailable = False
        Return Nothing
    End Function

    Public Shared Function GetFloatingLicenseInformation(ByVal hLicense As IntPtr, ByVal eType As LicenseTypes, ByVal sProduct As String, ByVal sVersion As String, ByRef bAvailable As Boolean, ByRef bIsBorrowed As Boolean) As clsLicenseInformation
        bAvailable = False
        bIsBorrowed = False
        Return Nothing
    End Function

End Class
