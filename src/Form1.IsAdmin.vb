' Gives Form1 a menu item field and a check for whether the current user is in the Administrators
' role.
Partial Public Class Form1

    Friend WithEvents FenvivioForumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private Function IsAdmin() As Boolean
        Return (My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator))
    End Function

End Class
