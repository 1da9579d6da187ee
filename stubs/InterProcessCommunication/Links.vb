' Stand-in for the maker's inter-process communication library: the link records through which
' the programs of the suite find each other (program, transaction name, pop-up type, database).
' They are kept in Links.xml under the user's application data folder.
Imports System.IO
Imports System.Xml.Serialization

''' <summary>One program's link record.</summary>
Public Class Link
    Public App As String
    Public Version As Integer
    Public PopUpTxnType As Integer
    Public CanPopUp As Boolean
    Public TxnName As String
    Public DataConnection As String
End Class

''' <summary>All link records, and the one of the running program.</summary>
Public Class LinkList
    Public Items As New List(Of Link)

    <XmlIgnore()> _
    Public CurrentApp As String

    ''' <summary>The record of CurrentApp, added when it has none yet.</summary>
    <XmlIgnore()> _
    Public ReadOnly Property Current() As Link
        Get
            For Each l As Link In Items
                If l.App = CurrentApp Then Return l
            Next
            Dim n As New Link
            n.App = CurrentApp
            Items.Add(n)
            Return n
        End Get
    End Property
End Class

Public Module InterProcess

    Private m_Links As LinkList

    Private ReadOnly Property FileName() As String
        Get
            Return Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "IxrorelInterProcessCommunication"), "Links.xml")
        End Get
    End Property

    ''' <summary>The link records, read from the file on first use.</summary>
    Public ReadOnly Property Links() As LinkList
        Get
            If m_Links Is Nothing Then
                If File.Exists(FileName) Then
                    Using r As New StreamReader(FileName)
                        m_Links = CType(New XmlSerializer(GetType(LinkList)).Deserialize(r), LinkList)
                    End Using
                Else
                    m_Links = New LinkList
                End If
            End If
            Return m_Links
        End Get
    End Property

    Public Sub SaveLinks()
        Directory.CreateDirectory(Path.GetDirectoryName(FileName))
        Dim s As New XmlSerializer(GetType(LinkList))
        Using w As New StreamWriter(FileName)
            s.Serialize(w, Links)
        End Using
    End Sub

End Module
