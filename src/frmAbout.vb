Public Class frmAbout

    Private Sub lblEmail2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblEmail2.Click
        'Email support
        Call Process.Start("mailto:support@vendor.example")
    End Sub

    Private Sub lblWeb2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWeb2.Click
        'Open web site
        Call Process.Start("http://www.vendor.example")
    End Sub


    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'unload the form
        Me.Close()
    End Sub

    ''' <summary>
    ''' Replaces the designer's placeholder text with the assembly's product version.
    ''' </summary>
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Add version
        lblVersion.Text = "Install Aid version: " & Application.ProductVersion
    End Sub

    ''' <summary>
    ''' This sets the cursor for the whole form, so the MouseLeave handler must reset it or the hand
    ''' stays after leaving the link.
    ''' </summary>
    Private Sub lblEmail2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblEmail2.MouseEnter
        'Change the mouse to the hand pointer when moving
        'over the e-mail link in the form.
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub lblEmail2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblEmail2.MouseLeave
        'Change the mouse to default when moving away
        'from the e-mail link.
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub lblWeb2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWeb2.MouseEnter
        'Change the mouse to the hand pointer when moving
        'over the web link.
        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub lblWeb2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWeb2.MouseLeave
        'Change the mouse to default when moving away
        'from the web link.
        Me.Cursor = Cursors.Default
    End Sub

    'routine to call the System Info Utility shipped with Windows
    Private Sub cmdSys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSys.Click
        Try
            ' Shell finds msinfo32.exe on the search path and returns without waiting; a missing
            ' file raises an exception, handled below.
            Shell("msinfo32.exe", AppWinStyle.NormalFocus)
        Catch ex As Exception
            MsgBox("System information not available", MsgBoxStyle.Critical)
        End Try
    End Sub

   
End Class
