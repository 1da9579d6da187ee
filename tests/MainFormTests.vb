Imports System.IO
Imports System.Windows.Forms
Imports Globals = Verification.Globals

''' <summary>
''' The jobs of the main window, driven through its own controls and handlers as a user drives
''' them, against a copy of the sample company and a fresh database.
''' </summary>
Public Class MainFormTests
    Implements IDisposable

    Private ReadOnly Company As String = Path.Combine(Folder, "MainFormTests.xml")
    Private Main As MainForm

    Public Sub New()
        File.Copy(Path.Combine(Folder, "SampleCompany.xml"), Company, True)
        Environment.SetEnvironmentVariable("QB_COMPANY_FILE", Company)
        Globals.DbConn = FreshConnection("MainFormTests")
        Globals.base = New QBAccountBase.QBBaseClass
        Dim s = Global.Verification.My.Settings
        s.LastCompany = ""
        s.LastCompanyID = Guid.Empty
        s.LoginOn = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Main IsNot Nothing Then Main.Dispose()
    End Sub

    ''' <summary>Private members of the form, as its handlers reach them.</summary>
    Private Function Member(ByVal name As String) As Object
        Dim f = GetType(MainForm).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
        If f IsNot Nothing Then Return f.GetValue(Main)
        Return GetType(MainForm).GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase).GetValue(Main, Nothing)
    End Function

    Private Function Data() As QBData
        Return CType(Member("DsQbData"), QBData)
    End Function

    <Fact()> _
    Public Sub StartOffersToConnectACompanyAndConnectsIt()
        FormDriver.Drive()
        Main = New MainForm
        Main.Show()
        FormDriver.Settle()
        Assert.Contains("does not have a company connected", FormDriver.Messages(0))
        Assert.Equal(Company, Global.Verification.My.Settings.LastCompany)
        Assert.NotEqual(Guid.Empty, Global.Verification.My.Settings.LastCompanyID)
        Assert.Equal(2, Data.Sites.Count)
    End Sub

End Class
