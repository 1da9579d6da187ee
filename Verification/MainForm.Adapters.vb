Imports BausInterProcessCommunication
Imports BausRapiLib
Imports BausRegisterLib2005
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine

Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Account object behind every Base call on this form: program name, site and line-item
        ''' settings, report building and scan saving.
        ''' </summary>
        Private WithEvents base As AccountBaseClass
    Private WithEvents ChReportShowCurrent As System.Windows.Forms.CheckBox
    Private WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' Writes UpdateLI changes in ReportAndProcessUpdates, on the connection opened there. It runs
    ''' after the Update write and after UpdateLI has been cleaned up.
    ''' </summary>
    Private WithEvents DAUpdateLI As System.Data.OleDb.OleDbDataAdapter
    Private WithEvents OleDbCommand1 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbCommand2 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbCommand3 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbCommand4 As System.Data.OleDb.OleDbCommand
    ''' <summary>
    ''' Writes UOM changes in ReportAndProcessUpdates, only when that table has pending changes.
    ''' </summary>
    Private WithEvents DAUom As System.Data.OleDb.OleDbDataAdapter
    Private WithEvents OleDbCommand5 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbCommand6 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbCommand7 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbCommand8 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbSelectCommand2 As System.Data.OleDb.OleDbCommand
    Private WithEvents OleDbInsertCommand3 As System.Data.OleDb.OleDbCommand
    Private WithEvents LblSite As System.Windows.Forms.Label
End Class
