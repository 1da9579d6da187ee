''' <summary>
''' A TabControl whose TabPageEx pages are told when they are hidden and shown. On every change of
''' tab the old page raises PageHide and then the new page raises PageShow; SelectedTab is already
''' the new page when PageHide fires. A disabled page cannot be selected. The captions are drawn
''' here (DrawMode OwnerDrawFixed), a disabled page's caption greyed.
''' </summary>
Public Class TabControlEx
    Inherits TabControl

    Private m_Current As TabPage

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
        m_Current = Me.SelectedTab
    End Sub

    Protected Overrides Sub OnSelecting(ByVal e As TabControlCancelEventArgs)
        If e.TabPage IsNot Nothing AndAlso Not e.TabPage.Enabled Then e.Cancel = True
        MyBase.OnSelecting(e)
    End Sub

    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        Dim old As TabPage = m_Current
        m_Current = Me.SelectedTab
        MyBase.OnSelectedIndexChanged(e)
        If old IsNot m_Current Then
            If TypeOf old Is TabPageEx Then CType(old, TabPageEx).OnPageHide(EventArgs.Empty)
            If TypeOf m_Current Is TabPageEx Then CType(m_Current, TabPageEx).OnPageShow(EventArgs.Empty)
        End If
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        Dim page As TabPage = Me.TabPages(e.Index)
        Dim fore As Color = page.ForeColor
        If Not page.Enabled Then fore = SystemColors.GrayText
        TextRenderer.DrawText(e.Graphics, page.Text, e.Font, e.Bounds, fore, _
            TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
        MyBase.OnDrawItem(e)
    End Sub

End Class

''' <summary>A tab page that raises PageShow and PageHide as its TabControlEx shows and hides it.</summary>
Public Class TabPageEx
    Inherits TabPage

    Public Event PageShow As EventHandler
    Public Event PageHide As EventHandler

    Friend Sub OnPageShow(ByVal e As EventArgs)
        RaiseEvent PageShow(Me, e)
    End Sub

    Friend Sub OnPageHide(ByVal e As EventArgs)
        RaiseEvent PageHide(Me, e)
    End Sub

    ''' <summary>Redraws the captions so that the page's caption greys or ungreys.</summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        MyBase.OnEnabledChanged(e)
        If Me.Parent IsNot Nothing Then Me.Parent.Invalidate()
    End Sub

End Class
