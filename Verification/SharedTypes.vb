''' <summary>
''' Kind of a scan error (ScanErrors.Type).
''' </summary>
Public Enum ScanErrorCode
    ScanNotFound = 0
    Remove = 1
    Add = 2
    Over = 3
    LIExisits = 4
    LIOver = 5
End Enum

''' <summary>
''' State of a scan error (ScanErrors.Status). Pending errors (0, as new errors are stored) block Done.
''' </summary>
Public Enum ScanErrorStatus
    Pending = 0
    Cleared = 1
End Enum

''' <summary>Index of MainForm's tabs.</summary>
Public Enum TabOrd
    List = 0
End Enum

''' <summary>
''' The UpdateType setting. Abs (3): scans replace the quantity done so far instead of adding to it.
''' </summary>
Public Enum UpdateType
    Abs = 3
End Enum

''' <summary>What a serial/lot value is (UpdateLI.SLType).</summary>
Public Enum SerialLotType
    None = 0
    Serial = 1
    Lot = 2
End Enum

''' <summary>
''' The inventory site a handheld scan was taken at. NoSite is True when the scan names no site:
''' then the scan is spread over every line of the item (TransferFiles AddSiteLineScan), otherwise it
''' goes to the line of that site.
''' </summary>
Public Class SiteInfo
    Public Site As String = String.Empty
    Public Name As String = String.Empty

    Public ReadOnly Property NoSite() As Boolean
        Get
            Return String.IsNullOrEmpty(Site)
        End Get
    End Property
End Class
