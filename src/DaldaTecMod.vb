''' <summary>
''' Holds process-wide settings as public module fields, so each field is a single shared value that
''' any code can read or write, and each starts at its type's default (Nothing, 0 or False) until
''' something assigns it.
''' </summary>
Module DaldaTecMod
    Public IntServerTray As Integer
    Public StrIPserverHO As String
    Public StrPortserverHO As String
    Public StrIPserverCab As String
    Public StrPortserverCab As String
    Public StrDbPOS As String
    Public StrDbPersonalia As String
    Public BooUpdateDataDariCabang As Boolean
    Public BooOnline As Boolean
    Public StrFtpServerName As String
    Public StrFtpServerUser As String
    Public StrFtpServerPassw As String
    Public StrFtpUploadFld As String
    Public StrFtpDownloadFld As String
    Public StrFtpBackupFld As String
    Public StrFtpBackupFldP As String
    Public IntFtpServerPort As Integer
    Public BooFrmProgress As Boolean
    Public BooTransferkeHO As Boolean
    Public StrStaTransferkeHO As String
    ''' <summary>
    ''' In VB.NET the trailing As String types all four names, so none of them falls back to Object.
    ''' </summary>
    Public StrSvr, Strgbra, StrUser, StrPass As String
    Public Intjenisdata As Integer
    ''' <summary>
    ''' All six names are typed String by the single trailing As clause.
    ''' </summary>
    Public StrTransferHOJam1, StrTransferHOJam2, StrTransferHOJam3, StrTransferHOJam4, StrTransferHOJam5, StrTransferHOJam6 As String
End Module
