Imports System.IO
Imports System.Windows.Forms
Imports Globals = Verification.Globals

''' <summary>
''' The handheld transfers (FrmTransfers, as MainForm's Mobile Device menu opens it) against a
''' handheld that is the folder named by RAPI_DEVICE_DIR, and a fresh database.
''' </summary>
Public Class TransferTests
    Implements IDisposable

    Private ReadOnly Device As String = Path.Combine(Folder, "Handheld")
    Private ReadOnly Program As String = Device & "/Program Files/Mobile Transaction Verification"
    Private ReadOnly Qbd As New QBData
    Private Form As FrmTransfers

    Public Sub New()
        Globals.DbConn = FreshConnection("TransferTests")
        Globals.base = New QBAccountBase.QBBaseClass
        If Directory.Exists(Device) Then Directory.Delete(Device, True)
        Directory.CreateDirectory(Device & "/Windows")
        File.WriteAllText(Device & "/Device.txt", "ID=HH-0042" & vbCrLf & "CEMajor=5" & vbCrLf)
        Environment.SetEnvironmentVariable("RAPI_DEVICE_DIR", Device)
        AccountBaseTests.Order(Qbd, "T1", AccountBaseTests.L("Bolt", 5, 0, 0), AccountBaseTests.L("Drill", 2, 0, 0))
        Globals.base.SetAllLineStatus(Qbd)
        Qbd.AcceptChanges()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing Then Form.Dispose()
    End Sub

    ''' <summary>Private members of the form, as its handlers reach them.</summary>
    Private Function Member(ByVal name As String) As Object
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim f = GetType(FrmTransfers).GetField(name, flags)
        If f IsNot Nothing Then Return f.GetValue(Form)
        Return GetType(FrmTransfers).GetProperty(name, flags).GetValue(Form, Nothing)
    End Function

    Private Sub Click(ByVal name As String)
        Dim c As Object = Member(name)
        c.PerformClick()
        FormDriver.Settle()
    End Sub

    ''' <summary>Opens the form as MainForm's MuTransfers does and connects the handheld.</summary>
    Private Sub OpenAndConnect()
        Form = New FrmTransfers(Qbd, True, True, True, True, False, "pat", False, Today)
        Form.Show()
        FormDriver.Settle()
        Click("Connect")
    End Sub

    ''' <summary>The program as an install leaves it on the handheld, with .NET CF.</summary>
    Private Sub Installed()
        Directory.CreateDirectory(Program)
        File.WriteAllText(Program & "/Mobile Transaction Verification.exe", "")
        File.WriteAllText(Device & "/Windows/GAC_mscorlib_v2_0_0_0_cneutral_1.dll", "")
    End Sub

    <Fact()> _
    Public Sub ConnectsAndNamesTheHandheld()
        FormDriver.Drive(Sub(f)
                             CType(f, frmNewName).TxtName.Text = "Dock 3"
                             CType(f, frmNewName).BtOK.PerformClick()
                         End Sub)
        OpenAndConnect()
        Assert.Equal("Connected to Unnamed Device: HH-0042", Member("LblStatus").Text)
        Assert.Equal("Mobile Transaction Verification not Installed", Member("LblProgram").Text)
        Click("BtName")
        Assert.Equal("Connected to Dock 3", Member("LblStatus").Text)
        Form.Close()

        ' Next time the handheld is known by its name.
        OpenAndConnect()
        Assert.Equal("Connected to Dock 3", Member("LblStatus").Text)
        Assert.Equal("Re&name Device", Member("BtName").Text)
    End Sub

End Class
