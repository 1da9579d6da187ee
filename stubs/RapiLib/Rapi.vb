' Stand-in for the maker's RAPI library: the link to a Windows CE handheld over ActiveSync.
' The handheld is the local folder named by the environment variable RAPI_DEVICE_DIR; device
' paths (\Program Files\..., \Windows\...) map under it. Device.txt in that folder holds the
' device's facts as Key=Value lines (ID, CEMajor, HHP, HHP7600); Running.txt lists the programs
' started on it.
Imports System.IO

Public Class Rapi
    Implements IDisposable

    Public Enum Status
        NotConnected
        Connecting
        Connected
    End Enum

    Public Event ConnectionStatus_Change()
    Public Event File_Step(ByVal at As Integer)

    Private m_Status As Status = Status.NotConnected
    Private m_Root As String = ""

    Public ReadOnly Property ConnectionStatus() As Status
        Get
            Return m_Status
        End Get
    End Property

    Public ReadOnly Property IsConnected() As Boolean
        Get
            Return m_Status = Status.Connected
        End Get
    End Property

    Private Sub SetStatus(ByVal value As Status)
        m_Status = value
        RaiseEvent ConnectionStatus_Change()
    End Sub

    ''' <summary>Connects when the device folder exists.</summary>
    Public Sub Open()
        m_Root = Environment.GetEnvironmentVariable("RAPI_DEVICE_DIR")
        SetStatus(Status.Connecting)
        If Not String.IsNullOrEmpty(m_Root) AndAlso Directory.Exists(m_Root) Then
            SetStatus(Status.Connected)
        Else
            SetStatus(Status.NotConnected)
        End If
    End Sub

    Public Sub Abort()
        If m_Status = Status.Connecting Then SetStatus(Status.NotConnected)
    End Sub

    Public Sub Close()
        If m_Status <> Status.NotConnected Then SetStatus(Status.NotConnected)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
    End Sub

    ''' <summary>The PC path of a device path; fails when not connected.</summary>
    Private Function Map(ByVal cePath As String) As String
        If Not IsConnected Then Throw New InvalidOperationException("The device is not connected")
        Return Path.Combine(m_Root, cePath.Replace("\"c, Path.DirectorySeparatorChar).TrimStart(Path.DirectorySeparatorChar))
    End Function

    Private Function Info(ByVal key As String) As String
        Try
            For Each line As String In File.ReadAllLines(Map("\Device.txt"))
                If line.StartsWith(key & "=", StringComparison.OrdinalIgnoreCase) Then Return line.Substring(key.Length + 1).Trim
            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function

    Public Function GetCeOsVerMajor() As Integer
        Dim v As Integer
        Integer.TryParse(Info("CEMajor"), v)
        Return v
    End Function

    Public Function GetDeviceIDProgressLen() As Integer
        Return 1
    End Function

    ''' <summary>The device's ID, "" when it cannot be read. The second flag has no use here.</summary>
    Public Function GetDeviceID(ByVal triggerEvents As Boolean, ByVal refresh As Boolean) As String
        Dim id As String = Info("ID")
        If triggerEvents Then RaiseEvent File_Step(1)
        Return id
    End Function

    Public Function IsHHP(ByVal refresh As Boolean) As Boolean
        Return Info("HHP").ToLower = "true"
    End Function

    Public Function IsHHP7600(ByVal refresh As Boolean) As Boolean
        Return Info("HHP7600").ToLower = "true"
    End Function

    Public Function DirectoryExists(ByVal cePath As String) As Boolean
        Try
            Return Directory.Exists(Map(cePath))
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function FileExists(ByVal cePath As String) As Boolean
        Try
            Return File.Exists(Map(cePath))
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>The file's size in bytes, -1 when it is missing.</summary>
    Public Function FileLen(ByVal cePath As String) As Integer
        Try
            Return CInt(New FileInfo(Map(cePath)).Length)
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>The bare names of the files in the device folder that match the pattern.</summary>
    Public Function GetFiles(ByVal ceDir As String, ByVal pattern As String) As String()
        Try
            Dim names As String() = Directory.GetFiles(Map(ceDir), pattern)
            For i As Integer = 0 To names.Length - 1
                names(i) = Path.GetFileName(names(i))
            Next
            Return names
        Catch ex As Exception
            Return New String() {}
        End Try
    End Function

    Public Function DeleteFile(ByVal cePath As String) As Boolean
        Try
            Dim f As String = Map(cePath)
            If Not File.Exists(f) Then Return False
            File.Delete(f)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub MkDir(ByVal cePath As String)
        Directory.CreateDirectory(Map(cePath))
    End Sub

    Public Function CopyCEFileToPC(ByVal ceSource As String, ByVal pcDest As String, ByVal overwrite As Boolean, ByVal triggerEvents As Boolean) As Boolean
        Try
            Return Copy(File.OpenRead(Map(ceSource)), pcDest, overwrite, triggerEvents) = ""
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Returns "" on success, otherwise the error text.</summary>
    Public Function CopyPCFileToCE(ByVal pcSource As String, ByVal ceDest As String, ByVal overwrite As Boolean, ByVal triggerEvents As Boolean) As String
        Try
            Return Copy(File.OpenRead(pcSource), Map(ceDest), overwrite, triggerEvents)
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>Writes the text as a device file. Returns "" on success, otherwise the error text.</summary>
    Public Function WriteToCEFile(ByVal text As String, ByVal ceDest As String, ByVal overwrite As Boolean, ByVal triggerEvents As Boolean) As String
        Try
            Return Copy(New MemoryStream(System.Text.Encoding.Default.GetBytes(text)), Map(ceDest), overwrite, triggerEvents)
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Private Function Copy(ByVal input As Stream, ByVal dest As String, ByVal overwrite As Boolean, ByVal triggerEvents As Boolean) As String
        Try
            Using input
                Using output As New FileStream(dest, If(overwrite, FileMode.Create, FileMode.CreateNew))
                    Dim buffer(4095) As Byte, n As Integer, at As Integer
                    Do
                        n = input.Read(buffer, 0, buffer.Length)
                        If n = 0 Then Exit Do
                        output.Write(buffer, 0, n)
                        at += n
                        If triggerEvents Then RaiseEvent File_Step(at)
                    Loop
                End Using
            End Using
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Starts a program on the device. wceload installs the cab it is given (a placeholder cab is
    ''' a text file naming the device files it installs, one a line) and with /delete removes it,
    ''' as the installer does; any other program is recorded as running.
    ''' </summary>
    Public Sub Shell(ByVal exe As String, ByVal args As String)
        If String.Compare(exe, "\Windows\wceload.exe", True) = 0 Then
            Dim cab As String = Map(args.Substring(args.IndexOf(""""c)).Trim(""""c))
            For Each installed As String In File.ReadAllLines(cab)
                If installed.Trim <> "" Then
                    Directory.CreateDirectory(Path.GetDirectoryName(Map(installed)))
                    File.WriteAllText(Map(installed), "")
                End If
            Next
            If args.Contains("/delete") Then File.Delete(cab)
        Else
            File.AppendAllText(Map("\Running.txt"), exe & vbCrLf)
        End If
    End Sub

    Public Function IsRunning(ByVal exe As String) As Boolean
        Try
            For Each line As String In File.ReadAllLines(Map("\Running.txt"))
                If String.Compare(line, exe, True) = 0 Then Return True
            Next
        Catch ex As Exception
        End Try
        Return False
    End Function

End Class
