' Stand-in for QuickBooks and its SDK (QBFC): the enumerations the callers use. In the company file
' a value is kept as its name without the lower-case prefix (itsolnSerialNumber -> SerialNumber).

Public Enum ENOpenMode
    omDontCare = 1
End Enum

Public Enum ENConnectionType
    ctLocalQBD = 1
End Enum

Public Enum ENiterator
    itStart = 1
    itContinue
    itStop
End Enum

Public Enum ENAssignToObject
    atoCompany = 1
    atoItem
End Enum

Public Enum ENRqOnError
    roeStop = 1
    roeContinue
End Enum

Public Enum ENDataExtType
    detSTR255TYPE = 1
End Enum

Public Enum ENOtherDataExtType
    odetCompany = 1
End Enum

Public Enum ENTxnDisplayModType
    tdmtSalesOrder = 1
End Enum

Public Enum ENIsTrackingSerialOrLotNumber
    itsolnLotNumber = 1
    itsolnNone
    itsolnSerialNumber
End Enum
