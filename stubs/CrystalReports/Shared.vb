' Stand-in for the Crystal Reports runtime: CrystalDecisions.Shared, the print and export
' settings the program and its report classes pass.

Namespace CrystalDecisions.Shared

    Public Enum PaperOrientation
        DefaultPaperOrientation
        Portrait
        Landscape
    End Enum

    Public Enum PaperSize
        DefaultPaperSize
        PaperLetter
        PaperA4
    End Enum

    Public Enum PaperSource
        Upper
        Lower
        Auto
    End Enum

    Public Enum PrinterDuplex
        [Default]
        Simplex
        Vertical
        Horizontal
    End Enum

    Public Enum ExportFormatType
        Text
        PortableDocFormat
        WordForWindows
        Excel
    End Enum

End Namespace
