''' <summary>
''' Makes routines exported by the native library cryp2007.dll callable as module-level functions
''' from anywhere in the program. Each one returns a 16-bit Short status. The form code calls
''' UsersUpdate while the main form is closing. It calls SetTransferCode from a menu item and ends
''' the program when that call returns 1. Declare without a character-set modifier marshals String
''' arguments as ANSI text.
''' </summary>
Module CRYPTO

    Declare Function ResetControlFile Lib "cryp2007.dll" Alias "ResetControlFile" () As Short
    Declare Function GetEncryptedInfo Lib "cryp2007.dll" Alias "GetEncryptedInfo" (ByVal scode As String) As Short
    Declare Function GetRuns Lib "cryp2007.dll" Alias "GetRuns" () As Short
    Declare Function SetActivationCode Lib "cryp2007.dll" Alias "SetActivationCode" (ByVal acode As String) As Short
    ''' <summary>
    ''' Form1 calls this with a fixed number and ends the program immediately when the result is 1.
    ''' </summary>
    Declare Function SetTransferCode Lib "cryp2007.dll" Alias "SetTransferCode" (ByVal X As Short) As Short
    Declare Function TransferHardwareID Lib "cryp2007.dll" Alias "TransferHardwareID" () As Short
    Declare Function GetTransferCode Lib "cryp2007.dll" Alias "GetTransferCode" () As Short
    Declare Function SetModuleMask Lib "cryp2007.dll" Alias "SetModuleMask" (ByVal X As Short) As Short
    Declare Function CheckModuleMask Lib "cryp2007.dll" Alias "CheckModuleMask" (ByVal X As Short) As Short
    Declare Function SetGlobals Lib "cryp2007.dll" Alias "SetGlobals" (ByVal pkey As Short, ByVal str As String) As Short
    ''' <summary>
    ''' Port is a Short, so any value passed must fit between -32768 and 32767 or the conversion
    ''' overflows.
    ''' </summary>
    Declare Function InetSendCode Lib "cryp2007.dll" Alias "InetSendCode" (ByVal Url As String, ByVal Path As String, ByVal Port As Short, ByVal SerCode As String, ByVal Pass As String) As Short
    Declare Function InetGetCode Lib "cryp2007.dll" Alias "InetGetCode" (ByVal ActCode As String) As Short
    Declare Function GetDaysLeft Lib "cryp2007.dll" Alias "GetDaysLeft" () As Short
    Declare Function UsersUpdate Lib "cryp2007.dll" Alias "UsersUpdate" () As Short
    Declare Function SetTrialSettings Lib "cryp2007.dll" Alias "SetTrialSettings" (ByVal W As Short, ByVal X As Short, ByVal Y As Short, ByVal Z As Short) As Short
    Declare Function LicenseCheck Lib "cryp2007.dll" Alias "LicenseCheck" (ByVal X As Short) As Short
    Declare Function IsLicensed Lib "cryp2007.dll" Alias "IsLicensed" (ByVal X As Short) As Short
    Declare Function UsersCheck Lib "cryp2007.dll" Alias "UsersCheck" () As Short
    Declare Function CheckActivationCode Lib "cryp2007.dll" Alias "CheckActivationCode" (ByVal X As Short) As Short

End Module
