' Stand-in for the Crystal Reports runtime: CrystalDecisions.Shared, the print and export
' settings the program and its report classes pass.

Namespace CrystalDecisions.Shared

    Public Enum PaperOrientation
        DefaultPaperOrientation
    End Enum

    Public Enum PaperSize
        DefaultPaperSize
    End Enum

    Public Enum PaperSource
        Upper
    End Enum

    Public Enum PrinterDuplex
        [Default]
    End Enum

    Public Enum ExportFormatType
        Text
        PortableDocFormat
        WordForWindows
        Excel
    End Enum

End Namespace
