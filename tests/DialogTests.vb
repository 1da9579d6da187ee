Imports System.Windows.Forms

Public Class DialogTests

    ''' <summary>Chooses a range in FrmGetTxn as the user does and reads what MainForm passes to GetTxns.</summary>
    Private Function Choose(ByVal page As Integer, ByVal fill As Action(Of FrmGetTxn)) As FrmGetTxn
        Dim frm As New FrmGetTxn
        frm.Show()
        frm.Tabs.SelectedIndex = page
        fill(frm)
        frm.BtOK.PerformClick()
        Assert.Equal(DialogResult.OK, frm.DialogResult)
        frm.Close()
        Return frm
    End Function

    <Fact()> _
    Public Sub GetTxnGivesDateOrNumberRange()
        Dim frm As FrmGetTxn = Choose(0, Sub(f)
                                             f.DPFrom.Value = #3/1/2024 10:30:00 AM#
                                             f.DPTo.Value = #3/31/2024#
                                         End Sub)
        Assert.Equal(0, frm.Type)
        Assert.Equal(#3/1/2024#, frm.FromDate)
        Assert.Equal(#3/31/2024#, frm.ToDate)

        frm = Choose(1, Sub(f)
                            f.TxtFromRefN.Text = " 1001 "
                            f.TxtToRefN.Text = "1005"
                        End Sub)
        Assert.Equal(1, frm.Type)
        Assert.Equal("1001", frm.FromRefN)
        Assert.Equal("1005", frm.ToRefN)

        ' The page last used opens next time.
        Assert.Equal(1, New FrmGetTxn().Type)
    End Sub

End Class
