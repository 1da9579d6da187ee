''' <summary>
''' Hand-written members of the typed DataSet DeviceData. The tables, rows and columns are
''' generated from DeviceData.xsd at build time.
''' </summary>
Partial Public Class DeviceData

    Partial Public Class CheckedOutLinesDataTable
        ''' <summary>
        ''' Gives the lines whose site has no name in the Sites table (no site, or a site no longer
        ''' listed) an empty site name, so reading SiteName does not throw.
        ''' </summary>
        Public Sub FixupSiteNames()
            For Each row As CheckedOutLinesRow In Me.Select("SiteName Is Null")
                row.SiteName = String.Empty
            Next
        End Sub
    End Class

End Class
