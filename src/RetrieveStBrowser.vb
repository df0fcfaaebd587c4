''' <summary>
''' Shows the statistics that cmdRetrieveSt_Click saved as demo.xml in the program's folder.
''' </summary>
Friend Class RetrieveStBrowser
    Inherits System.Windows.Forms.Form
    Private Sub RetrieveStBrowser_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtStatistics.Text = My.Computer.FileSystem.ReadAllText(My.Application.Info.DirectoryPath & "\demo.xml")
    End Sub
End Class
