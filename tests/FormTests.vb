<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives Form1 as the program builds it, on the printer stand-in, whose paper is the .prn file
''' named after the device name in the working directory.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new FormTests for each test, so every test gets its own form and printer
    ''' control, and Dispose closes both; output IDs and counters therefore start over each time.
    ''' </summary>
    Dim form As New demo.Form1

    Public Sub New()
        ' Showing the form and pumping pending messages once lets its start-up work run before any
        ' test reads controls or clicks buttons.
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
        ' The printer only appends to its paper file, so without this delete an earlier run's
        ' output would sit in front of the new text.
        File.Delete(name & ".prn")
        form.Text1.Text = name
        form.cmdOPEN.PerformClick()
    End Sub

    Private Function Paper(ByVal name As String) As String
        ' Reads with the same code page the printer control writes with, so each byte comes back
        ' as the character that was sent, including 80h to FFh.
        Return File.ReadAllText(name & ".prn", System.Text.Encoding.GetEncoding(28591))
    End Function

    ''' <summary>
    ''' The marker lines on the paper, in order.
    ''' </summary>
    Private Function Markers(ByVal name As String) As String()
        ' Splitting on CR and LF separately leaves empty rows between them; the "[" filter drops
        ' those along with plain text, e.g. "x" CRLF "[cut 90%]" CRLF gives only "[cut 90%]".
        Return Paper(name).Split(vbCrLf.ToCharArray()).Where(Function(row) row.StartsWith("[")).ToArray()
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
        ' Text2 may still be empty right after start, so this polls, pumping messages, for up to
        ' five seconds before checking it.
        Do While form.Text2.Text = "" And Now < until
            Application.DoEvents()
        Loop
        Assert.Equal("OPOS_S_Closed", form.Text2.Text)
    End Sub

    <Fact>
    Public Sub ProgramStartsAndKeepsRunning()
        ' The built program must still be running after three seconds to pass; it is killed if so.
        Dim program As Process = Process.Start(New ProcessStartInfo("mono", "demo.exe") With {.UseShellExecute = False})
        Dim exited As Boolean = program.WaitForExit(3000)
        If Not exited Then program.Kill()
        Assert.False(exited)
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
        ' With an empty name Open returns 109 and the device stays closed, so the claim that
        ' follows gets 101; only the first two log rows are compared.
        Assert.Equal({"openPP:  109", "Claim:  101"}, Logged(form.List2).Take(2))
        Assert.False(form.cmdPrintData.Enabled Or form.cmdCLOSE.Enabled Or form.cmdRetrieveSt.Enabled)
        Assert.True(form.cmdOPEN.Enabled)
    End Sub

    <Fact>
    Public Sub PrintDataPutsTheReceiptTextOnThePaper()
        OpenDevice("Print Demo")
        form.textReceipt.Text = "Total 12.50"
        form.cmdPrintData.PerformClick()
        ' The CRLF is not in textReceipt, so it comes from the form's print call.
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
        ' Opening again and then closing the form must leave CtlState 1, so closing the form has
        ' to close the device as well.
        form.cmdOPEN.PerformClick()
        form.Close()
        Assert.Equal(1, form.OPOSPOSPrinter1.CtlState)
    End Sub

    <Fact>
    Public Sub CheckHealthLogsOutputCompleteEventsAndPrintsTheTransactionInOrder()
        OpenDevice("Health Demo")
        form.cmdCheckHealth.PerformClick()
        Dim events() As String = Logged(form.List1).Where(Function(row) row.StartsWith("OPCEv")).ToArray()
        ' Output IDs run 1 to 20 in order because each async request takes the next lastOutputID
        ' of this fresh control.
        Assert.Equal(Enumerable.Range(1, 20).Select(Function(id) "OPCEv--> " & id), events)
        ' The order of the markers shows that WorkOff runs the queue first in, first out.
        Assert.Equal({"[check health external]", "[barcode 108 111111]", "[rotate 258]", "[barcode 108 222222]", "[rotate 259]", "[barcode 108 333333]", "[rotate 1]",
                      "[barcode 108 444444]", "[rotate 257]", "[barcode 108 555555]", "[rotate 258]", "[barcode 108 666666]", "[rotate 1]"}, Markers("Health Demo"))
        ' 2 means WorkOff has emptied the queue and gone back to idle.
        Assert.Equal(2, form.OPOSPOSPrinter1.CtlState)
    End Sub

    <Fact>
    Public Sub SetBitmapThenPrintBitmapPrintsTheBitmapTwiceAndLogsIdle()
        OpenDevice("Bitmap Demo")
        form.cmdSetBMP.PerformClick()
        ' 1001 is the single StatusUpdateEvent that FlagWhenIdle asks for once the device is idle.
        Assert.Contains("SUEv -->  1001", Logged(form.List1))
        Assert.Contains("SetBitmap(1,tt):  0", Logged(form.List2))
        form.cmdPrintBMP.PerformClick()
        ' 64x32 comes from the width and height fields of tt.bmp's header, at byte offsets 18 and
        ' 22.
        Assert.Equal(2, Regex.Matches(Paper("Bitmap Demo"), Regex.Escape("[bitmap tt.bmp 64x32]")).Count)
    End Sub

    <Fact>
    Public Sub PrtMemoryBmpPrintsTheBytesOfSsBmp()
        OpenDevice("Memory Demo")
        form.cmdPrtMemoryBitmap.PerformClick()
        Assert.Equal("PrintMemoryBitmap" & vbLf & "[bitmap memory 32x16]" & vbCrLf, Paper("Memory Demo"))
    End Sub

    <Fact>
    Public Sub AsyncRequestThatFailsRaisesErrorEventAndReturnsToIdle()
        OpenDevice("Fault Demo")
        ' A directory under the paper file's name makes File.AppendAllText throw an exception that
        ' Run catches and turns into 111.
        Directory.CreateDirectory("Fault Demo.prn")
        Try
            form.cmdCheckHealth.PerformClick()
        Finally
            Directory.Delete("Fault Demo.prn")
        End Try
        Assert.Contains("ob.CheckHealth(Ex) 111", Logged(form.List2))
        Assert.Contains("Error--> 111 0 1 12", Logged(form.List1))
        ' After the ErrorEvent, WorkOff clears the remaining requests and still returns the state
        ' to 2.
        Assert.Equal(2, form.OPOSPOSPrinter1.CtlState)
    End Sub

    <Fact>
    Public Sub FontPrintSendsStyledLinesAndTheBytes80hToFFh()
        OpenDevice("Font Demo")
        form.cmdFontPrint.PerformClick()
        Dim high As String = New String(Enumerable.Range(128, 128).Select(Function(code) ChrW(code)).ToArray())
        Dim esc As String = ChrW(27)
        Assert.Contains(esc & "|cA" & esc & "|2fT" & esc & "|bC4. This is Bold Font B." & esc & "|N" & vbCrLf, Paper("Font Demo"))
        Assert.EndsWith(high & vbCrLf & vbCrLf, Paper("Font Demo"))
    End Sub

    <Fact>
    Public Sub BarCodePrintsSixBarcodesInOrder()
        OpenDevice("Barcode Demo")
        form.cmdBarCode.PerformClick()
        Assert.Equal({"[barcode 108 012345000027]", "[barcode 110 930810020032020004]", "[barcode 110 {A930810020032020004]",
                      "[barcode 104 1210103003535]", "[barcode 104 1210000100009]", "[barcode 204 1234567890]"}, Markers("Barcode Demo"))
    End Sub

    <Fact>
    Public Sub CutPaperCutsNinetyPercentAndLogsFlagWhenIdle()
        OpenDevice("Cut Demo")
        form.cmdCutPaper.PerformClick()
        Assert.Equal("[cut 90%]" & vbCrLf, Paper("Cut Demo"))
        Assert.Contains(Logged(form.List2), Function(row) row.StartsWith("flag="))
    End Sub

    <Fact>
    Public Sub DirectIOShowsTheChosenCommandInHexAndSendsIt()
        OpenDevice("Direct Demo")
        form.cmdDirectIO.PerformClick()
        ' Before a command is chosen, DirectIO gets empty text and writes nothing, so no paper
        ' file is made.
        Assert.False(File.Exists("Direct Demo.prn"))
        form.ComboDirectIO.SelectedIndex = 1
        ' The text box shows the last byte as "0", but the paper marker pads every byte to two
        ' digits, giving "00".
        Assert.Equal("1B 63 35 0 ", form.txtDirectIO.Text)
        form.cmdDirectIO.PerformClick()
        Assert.Equal("[direct io 1B 63 35 00]" & vbCrLf, Paper("Direct Demo"))
    End Sub

    <Fact>
    Public Sub RetrieveStatisticsSavesDemoXmlAndShowsIt()
        OpenDevice("Statistics Demo")
        form.textReceipt.Text = "Total 12.50"
        form.cmdPrintData.PerformClick()
        form.cmdRetrieveSt.PerformClick()
        ' demo.xml sits beside the program's assembly, not in the working directory.
        Dim saved As String = File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(demo.Form1).Assembly.Location), "demo.xml"))
        Dim statistics As XElement = XElement.Parse(saved)
        Assert.Equal(form.txtRetrieveSt.Text.Split(","c), statistics.Elements().Select(Function(element) element.Name.LocalName))
        ' "Total 12.50" is 11 characters; CR and LF are not counted, and it makes one non-empty
        ' line.
        Assert.Equal("11", statistics.Element("ReceiptCharacterPrintedCount").Value)
        Assert.Equal("1", statistics.Element("ReceiptLinePrintedCount").Value)
        ' Single throws unless exactly one browser is open; closing it keeps later tests from
        ' finding an extra one.
        Dim browser As demo.RetrieveStBrowser = Application.OpenForms.OfType(Of demo.RetrieveStBrowser)().Single()
        Assert.Equal(saved, browser.txtStatistics.Text)
        browser.Close()
    End Sub
End Class
