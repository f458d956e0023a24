Public Class frmStartup
    ''' <summary>
    ''' Fills the details of one startup entry, puts its name in the title bar and shows the
    ''' window.
    ''' </summary>
    Sub populate(ByVal item As String, ByVal location As String, ByVal details As String, ByVal name As String)
        txtItem.Text = item
        txtLocation.Text = location
        txtDetails.Text = details
        Me.Text = name
        Me.Show()
    End Sub
End Class
