<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form1 as the program builds it, on the printer stand-in, whose paper is the .prn file
''' named after the device name in the working directory.
''' </summary>
Public Class FormTests
    Implements IDisposable

    Dim form As New demo.Form1

    Public Sub New()
        form.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the device under this name on a fresh sheet of paper.
    ''' </summary>
    Private Sub OpenDevice(ByVal name As String)
        File.Delete(name & ".prn")
        form.Text1.Text = name
        form.cmdOPEN.PerformClick()
    End Sub

    Private Function Paper(ByVal name As String) As String
        Return File.ReadAllText(name & ".prn", System.Text.Encoding.GetEncoding(28591))
    End Function

    Private Function Logged(ByVal list As ListBox) As String()
        Return list.Items.Cast(Of String)().ToArray()
    End Function

    <Fact>
    Public Sub StartShowsClosedStateWithOnlyOpenAndExit()
        Assert.True(form.cmdOPEN.Enabled And form.cmdEXIT.Enabled)
        Assert.False(form.cmdPrintData.Enabled Or form.cmdCLOSE.Enabled Or form.cmdCutPaper.Enabled)
        Assert.Contains("ReceiptLinePrintedCount", form.txtRetrieveSt.Text)
        Dim until As Date = Now.AddSeconds(5)
        Do While form.Text2.Text = "" And Now < until
            Application.DoEvents()
        Loop
        Assert.Equal("OPOS_S_Closed", form.Text2.Text)
    End Sub

    <Fact>
    Public Sub OpenClaimsAndEnablesThePrintButtons()
        OpenDevice("Open Demo")
        Assert.Equal({"ST-->  1", "ST-->  2", "ST-->  2", "ST-->  2"}, Logged(form.List1))
        Assert.Contains("openPP:  0", Logged(form.List2))
        Assert.Contains("RecLineWidth=  576", Logged(form.List2))
        Assert.True(form.cmdPrintData.Enabled And form.cmdCLOSE.Enabled And form.cmdRetrieveSt.Enabled)
        Assert.False(form.cmdOPEN.Enabled)
    End Sub

    <Fact>
    Public Sub OpenWithoutNameLogsFailuresAndKeepsButtonsDisabled()
        OpenDevice("")
        Assert.Equal({"openPP:  109", "Claim:  101"}, Logged(form.List2).Take(2))
        Assert.False(form.cmdPrintData.Enabled Or form.cmdCLOSE.Enabled Or form.cmdRetrieveSt.Enabled)
        Assert.True(form.cmdOPEN.Enabled)
    End Sub

    <Fact>
    Public Sub PrintDataPutsTheReceiptTextOnThePaper()
        OpenDevice("Print Demo")
        form.textReceipt.Text = "Total 12.50"
        form.cmdPrintData.PerformClick()
        Assert.Equal("Total 12.50" & vbCrLf, Paper("Print Demo"))
    End Sub

    <Fact>
    Public Sub CloseClosesTheDeviceAndDisablesThePrintButtons()
        OpenDevice("Close Demo")
        form.cmdCLOSE.PerformClick()
        Assert.Contains("Close()= 0", Logged(form.List2))
        Assert.False(form.cmdPrintData.Enabled Or form.cmdCLOSE.Enabled)
        Assert.True(form.cmdOPEN.Enabled)
        Assert.Equal(1, form.OPOSPOSPrinter1.CtlState)
    End Sub
End Class
