Namespace My
    ' Startup: the connection string and the institution's code and name come from the settings,
    ' the serial number of the slip to print from the first command-line argument.
    Partial Friend Class MyApplication
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Database.sConn = My.Settings.sConn
            FrmMZTC.strYLJGBM = My.Settings.strYLJGBM
            FrmMZTC.strBT = My.Settings.strBT
            If e.CommandLine.Count > 0 Then Database.strZYH = e.CommandLine(0)
        End Sub
    End Class
End Namespace
