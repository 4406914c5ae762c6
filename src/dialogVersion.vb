''' <summary>
''' Fills its version label on load with the assembly version's first two parts, such as "Version
''' 1.2".
''' </summary>
Public Class dialogVersion

    Private Sub dialogVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersion.Text = "Version " & GetType(dialogVersion).Assembly.GetName().Version.ToString(2)
    End Sub
End Class
