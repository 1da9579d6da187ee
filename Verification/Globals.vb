Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' What every part of the program shares: the accounting plug-in, the database connection, the
''' program folder and version, the transaction status list, and the program's start.
''' </summary>
Public Module Globals

    Public Enum Status
        Open = 0
        Closed = 1
        Filled = 2
        [Short] = 3
        Over = 4
        CheckedOut = 5
        NonScanable = 6
    End Enum

    ''' <summary>The accounting plug-in, loaded by Main.</summary>
    Public base As AccountBaseClass
    Public DbConn As OleDbConnection
    Public AppPath As String = Path.GetDirectoryName(GetType(Globals).Assembly.Location)
    Public LookUpLink As String = AppPath & "\LookUp.exe"
    Public Version As String = GetType(Globals).Assembly.GetName.Version.ToString
    Public Major As Integer = GetType(Globals).Assembly.GetName.Version.Major

    ''' <summary>
    ''' Loads the accounting plug-in by name from its assembly in the program folder, makes the
    ''' program's database connection and runs the main window.
    ''' </summary>
    Public Sub Main()
        base = CType(Reflection.Assembly.LoadFrom(Path.Combine(AppPath, "QBAccountBase.dll")).CreateInstance("QBAccountBase.QBSalesOrders"), AccountBaseClass)
        DbConn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppPath & "\Verification.mdb")
        Application.Run(New MainForm)
    End Sub

    Public Function StatusToString(ByVal s As Status, ByVal suffix As String) As String
        Select Case s
            Case Status.CheckedOut
                Return "Checked Out" & suffix
            Case Status.NonScanable
                Return "Non Scanable" & suffix
            Case Else
                Return s.ToString & suffix
        End Select
    End Function

    Public Sub PCBeep()
        Console.Beep()
    End Sub

    ''' <summary>Rounds away the noise that sums of Doubles leave in quantities.</summary>
    Public Function FixFloat(ByVal value As Double) As Double
        Return Math.Round(value, 6)
    End Function

    Public Sub LogError(ByVal ex As Exception, ByVal show As Boolean)
        Try
            My.Computer.FileSystem.WriteAllText(AppPath & "\VerBaseErrorLog.txt", Now.ToString & " error: " & ex.Message & vbCrLf, True)
        Catch
        End Try
        If show Then MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
    End Sub

End Module
