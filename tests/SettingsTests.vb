Public Class SettingsTests

    <Fact()> _
    Public Sub GridColumnLayoutSurvivesSaveAndReload()
        Dim settings = Global.Verification.My.Settings
        Dim layout As New ColumnInfoList
        layout.Order("DGCListRefN") = 3
        layout.Width("DGCListRefN") = 140
        layout.Visible("DGCListPON") = False
        settings.ListCols = layout
        settings.Save()
        settings.Reload()

        Dim back As ColumnInfoList = settings.ListCols
        Assert.NotSame(layout, back)
        Assert.Equal(3, back.item("DGCListRefN").order)
        Assert.Equal(140, back.item("DGCListRefN").width)
        Assert.True(back.Visible("DGCListRefN"))
        Assert.False(back.Visible("DGCListPON"))
    End Sub

End Class
