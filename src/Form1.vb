' Drives a POS printer through an OPOS control from a Windows form. Each button handler runs one
' test against OPOSPOSPrinter1 and logs method return codes to List2, and control states and
' events to List1. cmdOPEN_Click must run first: it opens, claims and enables the device, and only
' then enables the other test buttons. cmdCLOSE_Click reverses that. Many handlers copy the
' control into the Object field ob and call it through that, and DoEvents after many calls lets
' queued events and list updates appear while a handler is still running.
Imports Microsoft.VisualBasic.Compatibility

Friend Class Form1
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' idx1 and idx2 are the next row positions that AddList1 and AddList2 write into;
	''' cmdOPEN_Click zeroes both when it clears the two lists.
	''' </summary>
	Dim idx1 As Object, idx2 As Short
	''' <summary>
	''' Each handler that uses ob reassigns it first, except cmdPrintData_Click and the last call in
	''' cmdBarCode_Click, which rely on an earlier handler having set it.
	''' </summary>
	Dim ob As Object
    ''' <summary>
    ''' Last CtlState value Timer1_Tick has displayed; Form1_Load starts it at -1.
    ''' </summary>
    Dim nowState As Short
    ''' <summary>
    ''' IO_cmd, LEN_cmd and cmd are filled by ComboDirectIO_SelectedIndexChanged and sent later by
    ''' cmdDirectIO_Click, so choosing a combo entry alone sends nothing.
    ''' </summary>
    Dim IO_cmd As String
    Dim LEN_cmd, cmd As Integer
    Private Sub cmdDirectIO_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDirectIO.Click
        ' Sends whatever the last combo selection prepared: command number 0, the byte count, and
        ' the escape string itself.
        OPOSPOSPrinter1.DirectIO(cmd, LEN_cmd, IO_cmd)
    End Sub
    Private Sub cmdPrintData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintData.Click
        ' The CRLF ends the typed receipt text on its own line; Str gives the return code a
        ' leading space when it is not negative.
        AddList2("ob.PrintNormal()= " & Str(ob.PrintNormal(2, textReceipt.Text & vbCrLf)))
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub ComboDirectIO_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboDirectIO.SelectedIndexChanged
        ' Cleared first so an index outside the cases leaves an empty command with a length of 0.
        cmd = 0
        IO_cmd = ""
        Select Case ComboDirectIO.SelectedIndex

            Case 0
                ' Initial Printer
                IO_cmd = Chr(27) & "@"

            Case 1
                ' Enable panel button of POSPrinter 
                IO_cmd = Chr(27) & "c5" & Chr(0)

            Case 2
                ' Disable panel button of POSPrinter 
                IO_cmd = Chr(27) & "c5" & Chr(1)


            Case 3
                ' Kick Drawer 1
                IO_cmd = Chr(27) & "p" & Chr(0) & "dd"

            Case 4
                ' Turns ON upside-down printing
                IO_cmd = Chr(27) & "{" & Chr(&H1F)
            Case 5
                ' Turns OFF upside-down printing
                IO_cmd = Chr(27) & "{" & Chr(&H0)
            Case 6
                ' Print NV bit image 1
                IO_cmd = Chr(&H1C) & Chr(&H70) & Chr(&H1) & Chr(&H0)
        End Select
        ' Every character built here has a code below 256, so the character count is also the byte
        ' count.
        LEN_cmd = Len(IO_cmd)
        txtDirectIO.Text = ""
        Dim i As Short
        ' Shows the command as hex bytes; for example, case 0 builds Chr(27) & "@", which displays
        ' as "1B 40 ".
        For i = 0 To LEN_cmd - 1
            txtDirectIO.Text = txtDirectIO.Text & Hex(Asc(Mid(IO_cmd, i + 1, 1))) & " "
        Next i
    End Sub
    Private Sub cmdOPEN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOPEN.Click
        ' Open, ClaimDevice and DeviceEnabled have to run in this order; CtlState is logged
        ' between the steps so the state after each one can be seen.
        ob = OPOSPOSPrinter1
        idx1 = 0 : idx2 = 0
        List1.Items.Clear()
        List2.Items.Clear()
        AddList1("ST--> " & Str(ob.CtlState))
        AddList2("openPP: " & Str(ob.Open(Text1.Text)))
        AddList1("ST--> " & Str(ob.CtlState))
        ' The 1000 is the claim timeout in milliseconds, as the OPOS ClaimDevice method takes it.
        AddList2("Claim: " & Str(ob.ClaimDevice(1000)))
        System.Windows.Forms.Application.DoEvents()

        AddList1("ST--> " & Str(ob.CtlState))
        ob.DeviceEnabled = True
        ' DeviceEnabled is read back rather than assumed, so a refused enable shows in the log.
        AddList2("DeviceEnabled: " & Str(ob.DeviceEnabled))
        AddList1("ST--> " & Str(ob.CtlState))
        ' The test buttons come alive only if both the claim and the enable took effect; otherwise
        ' cmdOPEN stays enabled so the user can retry.
        If OPOSPOSPrinter1.Claimed = True And OPOSPOSPrinter1.DeviceEnabled = True Then
            cmdOPEN.Enabled = False
            cmdCheckHealth.Enabled = True
            cmdPrintData.Enabled = True
            cmdSetBMP.Enabled = True
            cmdPrintBMP.Enabled = True
            cmdFontPrint.Enabled = True
            cmdBarCode.Enabled = True
            cmdCutPaper.Enabled = True
            cmdCLOSE.Enabled = True
            cmdDirectIO.Enabled = True
            cmdPrtMemoryBitmap.Enabled = True
        End If
        AddList2("RecLineHeight= " & Str(ob.RecLineHeight))
        AddList2("RecLineSpacing= " & Str(ob.RecLineSpacing))
        AddList2("RecLineWidth= " & Str(ob.RecLineWidth))
        AddList2("CharacterSetList= " + ob.CharacterSetList)
        AddList2("CharacterSet= " & Str(ob.CharacterSet))
        AddList2("CapMapCharacterSet= " & Str(ob.CapMapCharacterSet))
        AddList2("MapCharacterSet= " & Str(ob.MapCharacterSet))
        ' Reading MapCharacterSet again after setting it shows whether the device kept the new
        ' value.
        ob.MapCharacterSet = True
        AddList2("MapCharacterSet= " & Str(ob.MapCharacterSet))
        AddList2("RecBitmapRotationList= " + ob.RecBitmapRotationList)

        ' Statistics retrieval is offered only when the device reports that it supports it.
        cmdRetrieveSt.Enabled = OPOSPOSPrinter1.CapStatisticsReporting

        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub cmdCheckHealth_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheckHealth.Click
        ob = OPOSPOSPrinter1
        ' CtlState 1 is Closed, as PPState names it, so there is nothing to test; otherwise the
        ' loop pumps messages until the state reaches Idle (2).
        If ob.CtlState = 1 Then Exit Sub
        While ob.CtlState <> 2
            System.Windows.Forms.Application.DoEvents()
        End While
        AddList1("ST--> " & Str(ob.CtlState))

        ' With AsyncMode on, the print calls below queue and return at once, and their completions
        ' arrive as OutputCompleteEvent entries in List1.
        ob.AsyncMode = True
        AddList2("ob.AsyncMode" & Str(ob.AsyncMode))

        AddList2("ob.CheckHealth(Ex)" & Str(ob.CheckHealth(2)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.PrintBarCode(1)" & Str(ob.PrintBarCode(2, "111111", 108, 40, ob.RecLineWidth, -2, -12)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.PrintNormal(n)" & Str(ob.PrintNormal(2, "  normal" & vbCrLf)))
        System.Windows.Forms.Application.DoEvents()
        ' The barcodes and text up to the TransactionPrint call labelled end are sent as one
        ' transaction, with RotatePrint switching between the directions the log labels name.
        AddList2("ob.Transaction(begin)" & Str(ob.TransactionPrint(2, 11)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.RotatePrint(L90)" & Str(ob.RotatePrint(2, 258)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.PrintBarCode(2)" & Str(ob.PrintBarCode(2, "222222", 108, 40, ob.RecLineWidth, -1, -13)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.PrintNormal(L90)" & Str(ob.PrintNormal(2, " L90-1                     " & vbCrLf & vbCrLf)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.RotatePrint(180)" & Str(ob.RotatePrint(2, 259)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.PrintBarCode(3)" & Str(ob.PrintBarCode(2, "333333", 108, 40, ob.RecLineWidth, -3, -13)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.PrintNormal(u180)" & Str(ob.PrintNormal(2, vbCrLf)))
        System.Windows.Forms.Application.DoEvents()
        ' The RotatePrint code the log labels "0" returns to normal direction before the next
        ' barcode.
        AddList2("ob.RotatePrint(0)" & Str(ob.RotatePrint(2, 1)))
        System.Windows.Forms.Application.DoEvents()

        AddList2("ob.PrintBarCode(4)" & Str(ob.PrintBarCode(2, "444444", 108, 40, ob.RecLineWidth, -1, -13)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.PrintNormal(n)" & Str(ob.PrintNormal(2, "  normal" & vbCrLf)))
        System.Windows.Forms.Application.DoEvents()

        AddList2("ob.RotatePrint(r90)" & Str(ob.RotatePrint(2, 257)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.PrintBarCode(5)" & Str(ob.PrintBarCode(2, "555555", 108, 40, ob.RecLineWidth, -1, -13)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.PrintNormal(r90)" & Str(ob.PrintNormal(2, "                    R90" & vbCrLf & vbCrLf)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.RotatePrint(L90)" & Str(ob.RotatePrint(2, 258)))
        System.Windows.Forms.Application.DoEvents()

        AddList2("ob.PrintBarCode(6)" & Str(ob.PrintBarCode(2, "666666", 108, 40, ob.RecLineWidth, -1, -13)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.PrintNormal(L90)" & Str(ob.PrintNormal(2, "        L90-2" & vbCrLf)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.RotatePrint(0)" & Str(ob.RotatePrint(2, 1)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.Transaction(end)" & Str(ob.TransactionPrint(2, 12)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("ob.CheckHealth(In)" & Str(ob.CheckHealth(1)))
        System.Windows.Forms.Application.DoEvents()
        ' AsyncMode is switched back off so later handlers start synchronous unless they set it
        ' themselves.
        ob.AsyncMode = False
        AddList1("ST--> " & Str(ob.CtlState))

    End Sub
    Private Sub cmdCLOSE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCLOSE.Click
        ob = OPOSPOSPrinter1
        ' The buttons are reset below no matter what Close returns.
        AddList2("Close()=" & Str(ob.Close))
        System.Windows.Forms.Application.DoEvents()
        cmdOPEN.Enabled = True
        cmdCheckHealth.Enabled = False
        cmdPrintData.Enabled = False
        cmdSetBMP.Enabled = False
        cmdPrintBMP.Enabled = False
        cmdFontPrint.Enabled = False
        cmdBarCode.Enabled = False
        cmdCutPaper.Enabled = False
        cmdCLOSE.Enabled = False
        cmdDirectIO.Enabled = False
        cmdPrtMemoryBitmap.Enabled = False
    End Sub
    Private Sub cmdEXIT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEXIT.Click
        End
    End Sub

    Private Sub cmdSetBMP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetBMP.Click
        ob = OPOSPOSPrinter1
        If ob.CtlState = 1 Then Exit Sub
        System.Windows.Forms.Application.DoEvents()
        ' This escape sequence is sent while AsyncMode is still as the previous handler left it,
        ' before this handler turns it on.
        ob.PrintNormal(2, ChrW(27) & "|1B")
        ob.AsyncMode = True
        ' State and FlagWhenIdle are logged before and after SetBitmap so any change caused by the
        ' call is visible.
        ob.FlagWhenIdle = True

        AddList2("state: " & Str(ob.CtlState))
        AddList2("flagWI: " & Str(ob.FlagWhenIdle))

        ' Registers tt.bmp as bitmap number 1; the path is relative, so the file is looked up
        ' relative to the process's current directory.
        AddList2("SetBitmap(1,tt): " & Str(ob.SetBitmap(1, 2, "tt.bmp", -11, -3)))

        AddList2("state: " & Str(ob.CtlState))
        AddList2("flagWI: " & Str(ob.FlagWhenIdle))
        ob.AsyncMode = False
    End Sub
    Private Sub cmdPrintBMP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintBMP.Click
        ob = OPOSPOSPrinter1
        If ob.CtlState = 1 Then Exit Sub
        ' Waits, pumping messages, until CtlState reaches Idle (2) before printing.
        While ob.CtlState <> 2
            System.Windows.Forms.Application.DoEvents()
        End While
        ' Prints tt.bmp straight from the file rather than through the bitmap number that
        ' cmdSetBMP_Click registers.
        AddList2("PrintBitmap= " & Str(ob.PrintBitmap(2, "tt.bmp", -11, -2)))
        System.Windows.Forms.Application.DoEvents()
        AddList2("state: " & Str(ob.CtlState))
        AddList2("flagWI: " & Str(ob.FlagWhenIdle))
        AddList2("PrintNormal(): " & Str(ob.PrintNormal(2, "Caldanex POS Printer" & vbLf & ChrW(27) & "|1B" & vbLf)))
        AddList2("state: " & Str(ob.CtlState))
        AddList2("flagWI: " & Str(ob.FlagWhenIdle))
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub cmdFontPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFontPrint.Click
        ' A one-character fixed string that holds only the ESC character used in every sequence
        ' below.
        Dim esc As New VB6.FixedLengthString(1)
        Dim prnStr As String
        Dim i As Short

        ob = OPOSPOSPrinter1
        esc.Value = Chr(27)

        AddList2("async: " & Str(ob.AsyncMode))

        ' Each block builds one line from ESC-prefixed sequences, its label text and a closing ESC
        ' "|N" before the CRLF; the label names the style that line's sequences request.
        prnStr = esc.Value & "|cA" & esc.Value & "|2fT"
        prnStr = prnStr & "3. This is Font B."
        prnStr = prnStr & esc.Value & "|N" & vbCrLf

        AddList2("ob.PrintNormal()= " & Str(ob.PrintNormal(2, prnStr)))
        System.Windows.Forms.Application.DoEvents()

        prnStr = esc.Value & "|cA" & esc.Value & "|2fT"
        prnStr = prnStr & esc.Value & "|bC"
        prnStr = prnStr & "4. This is Bold Font B."
        prnStr = prnStr & esc.Value & "|N" & vbCrLf

        AddList2("ob.PrintNormal()= " & Str(ob.PrintNormal(2, prnStr)))
        System.Windows.Forms.Application.DoEvents()

        prnStr = esc.Value & "|cA" & esc.Value & "|2fT"
        prnStr = prnStr & esc.Value & "|2C"
        prnStr = prnStr & "5. This is Wide Font B."
        prnStr = prnStr & esc.Value & "|N" & vbCrLf

        AddList2("ob.PrintNormal()= " & Str(ob.PrintNormal(2, prnStr)))
        System.Windows.Forms.Application.DoEvents()

        prnStr = esc.Value & "|cA" & esc.Value & "|bC"
        prnStr = prnStr & esc.Value & "|2C" & esc.Value & "|2fT"
        prnStr = prnStr & "6. Bold Wide Font B."
        prnStr = prnStr & esc.Value & "|N" & vbCrLf

        AddList2("ob.PrintNormal()= " & Str(ob.PrintNormal(2, prnStr)))
        System.Windows.Forms.Application.DoEvents()

        prnStr = esc.Value & "|cA"
        prnStr = prnStr & "7. This is Font A."
        prnStr = prnStr & esc.Value & "|N" & vbCrLf

        AddList2("ob.PrintNormal()= " & Str(ob.PrintNormal(2, prnStr)))
        System.Windows.Forms.Application.DoEvents()

        prnStr = esc.Value & "|cA" & esc.Value & "|0fT" & esc.Value & "|bC"
        prnStr = prnStr & "8. This is Bold Font A."
        prnStr = prnStr & esc.Value & "|N" & vbCrLf
        AddList2("ob.PrintNormal()= " & Str(ob.PrintNormal(2, prnStr)))
        System.Windows.Forms.Application.DoEvents()

        prnStr = esc.Value & "|cA" & esc.Value & "|2C"
        prnStr = prnStr & "9. Wide Font A"
        prnStr = prnStr & esc.Value & "|N" & vbCrLf
        AddList2("ob.PrintNormal()= " & Str(ob.PrintNormal(2, prnStr)))
        System.Windows.Forms.Application.DoEvents()

        prnStr = esc.Value & "|cA" & esc.Value & "|2C" & esc.Value & "|bC"
        prnStr = prnStr & "0. Bold Wide Font A"
        prnStr = prnStr & esc.Value & "|N" & vbCrLf
        AddList2("ob.PrintNormal()= " & Str(ob.PrintNormal(2, prnStr)))
        System.Windows.Forms.Application.DoEvents()

        ob.PrintNormal(2, esc.Value & "|N" & vbCrLf & "Print international character set: " & vbCrLf)
        ob.PrintNormal(2, "23 24 40 5B 5C 5D 5E 60 7B 7C 7D 7E (hex)" & vbCrLf)
        ob.PrintNormal(2, "#  $  @  [  \  ]  ^  `  {  |  }  ~       " & vbCrLf)
        ' LTrim removes the leading space that Str adds to a non-negative number.
        ob.PrintNormal(2, "Print chars: 80h~ FFh (CharacterSet=" & LTrim(Str(ob.CharacterSet)) & ")" & vbCrLf)

        prnStr = ""
        ' Each value from 128 to 255 has exactly three digits, so the result is "128129130…255"
        ' with no separators.
        For i = 128 To 255
            prnStr = prnStr & LTrim(Str(i))
        Next i
        ' With BinaryConversion at 2, each three-digit group is read as one byte, so the digit
        ' string becomes bytes 128 to 255. It goes back to 0 before the plain line feeds, which
        ' would otherwise be read as digits.
        ob.BinaryConversion = 2
        ' The loop runs exactly once.
        For i = 1 To 1
            ob.PrintNormal(2, prnStr)
        Next i
        ob.BinaryConversion = 0
        ob.PrintNormal(2, vbCrLf & vbCrLf)

        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub cmdCutPaper_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCutPaper.Click
        ob = OPOSPOSPrinter1
        ' Synchronous mode makes CutPaper return only after the cut, so the logged code covers the
        ' finished operation.
        ob.AsyncMode = False
        AddList2("ob.CutPaper() = " & Str(ob.CutPaper(90)))
        System.Windows.Forms.Application.DoEvents()

        AddList2("flag= " & Str(OPOSPOSPrinter1.FlagWhenIdle))
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub cmdBarCode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBarCode.Click
        Dim barCode As Object
        Dim barText As String
        With OPOSPOSPrinter1
            ' Skipped entirely when the device reports no receipt barcode capability, so nothing
            ' is logged.
            If .CapRecBarCode Then
                barCode = "012345000027"
                barText = ""

                ' barText is empty, so this call only logs a return code.
                AddList2("ob.PrintNormal()= " & Str(.PrintNormal(2, barText)))
                AddList2(".PrintBarCode= " & Str(.PrintBarCode(2, barCode, 108, 40, .RecLineWidth, -2, -13)))

                barCode = "930810020032020004"
                AddList2(".PrintBarCode= " & Str(.PrintBarCode(2, barCode, 110, 80, .RecLineWidth, -2, -13)))

                barCode = "{A930810020032020004"
                AddList2(".PrintBarCode= " & Str(.PrintBarCode(2, barCode, 110, 80, .RecLineWidth, -2, -13)))

                barCode = "1210103003535"
                ' CInt rounds halves to even; for a RecLineWidth of 575, 287.5 becomes 288.
                AddList2(".PrintBarCode= " & Str(.PrintBarCode(2, barCode, 104, 80, CInt(.RecLineWidth / 2), -2, -13)))

                barCode = "1210000100009"
                AddList2(".PrintBarCode= " & Str(.PrintBarCode(2, barCode, 104, 80, CInt(.RecLineWidth / 2), -2, -13)))

                barCode = "1234567890"
                AddList2(".PrintBarCode= " & Str(.PrintBarCode(2, barCode, 204, 60, .RecLineWidth, -2, -13)))


                ' Prints the data of the last barcode ("1234567890") as text after a line break;
                ' it calls through ob, not the With target.
                AddList2("ob.PrintNormal()= " & Str( _
                                 ob.PrintNormal(2, vbCrLf & Chr(27) & "|cA" + barCode + vbCrLf)))
            End If
        End With

    End Sub
    Private Sub Form1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' description for get DeviceStatistics
        txtRetrieveSt.Text = "UnifiedPOSVersion,DeviceCategory,ManufacturerName,ModelName,SerialNumber,ManufacturerDate,MechanicalRevision,FirmwareRevision,Interface,InstallationDate,HoursPoweredCount,CommunicationErrorCount"
        ' The comma-separated names in this box are what cmdRetrieveSt_Click passes to
        ' RetrieveStatistics; the appended part adds counter names to the identification fields.
        txtRetrieveSt.Text = txtRetrieveSt.Text & _
                ",BarcodePrintedCount,MaximumTempReachedCount,NVRAMWriteCount,PaperCutCount,FailedPaperCutCount,PrinterFaultCount,ReceiptCharacterPrintedCount,ReceiptCoverOpenCount,ReceiptLineFeedCount,ReceiptLinePrintedCount"
        ' -1 differs from each state PPState names, so the first timer tick that reads one of them
        ' refreshes Text2.
        nowState = -1
        cmdOPEN.Enabled = True
        cmdEXIT.Enabled = True
        cmdCheckHealth.Enabled = False
        cmdPrintData.Enabled = False
        cmdSetBMP.Enabled = False
        cmdPrintBMP.Enabled = False
        cmdFontPrint.Enabled = False
        cmdBarCode.Enabled = False
        cmdCutPaper.Enabled = False
        cmdCLOSE.Enabled = False
        cmdDirectIO.Enabled = False
        cmdPrtMemoryBitmap.Enabled = False

    End Sub
    Private Sub Form1_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Called whether or not the device was opened.
        OPOSPOSPrinter1.Close()

    End Sub
    Private Sub OPOSPOSPrinter1_ErrorEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxOposPOSPrinter_CCO._IOPOSPOSPrinterEvents_ErrorEventEvent) Handles OPOSPOSPrinter1.ErrorEvent
        ' Str puts a leading space before each non-negative value, so the four numbers stay apart
        ' in the joined line.
        AddList1("Error-->" & Str(eventArgs.resultCode) & Str(eventArgs.resultCodeExtended) & Str(eventArgs.errorLocus) & Str(eventArgs.pErrorResponse))
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub OPOSPOSPrinter1_OutputComplete(ByVal id As Integer)
        AddList1("OPC-->" & Str(id))
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub OPOSPOSPrinter1_OutputCompleteEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxOposPOSPrinter_CCO._IOPOSPOSPrinterEvents_OutputCompleteEventEvent) Handles OPOSPOSPrinter1.OutputCompleteEvent
        AddList1("OPCEv-->" & Str(eventArgs.outputID))
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub OPOSPOSPrinter1_StatusUpdate(ByVal st As Integer)
        AddList1("SU-->" & Str(st))
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub OPOSPOSPrinter1_StatusUpdateEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxOposPOSPrinter_CCO._IOPOSPOSPrinterEvents_StatusUpdateEventEvent) Handles OPOSPOSPrinter1.StatusUpdateEvent
        ' Status updates go to both lists so they line up with the method results in List2.
        AddList1("SUEv --> " & Str(eventArgs.data))
        AddList2("SUEv --> " & Str(eventArgs.data))
        System.Windows.Forms.Application.DoEvents()
        ' 2004 and 2001 are the values this handler reports as power off and power on; MsgBox is
        ' modal, so the handler waits until the box is dismissed.
        If eventArgs.data = 2004 Then
            MsgBox("The PP7000 printer is <Power OFF> ...")
        ElseIf eventArgs.data = 2001 Then
            MsgBox("The PP7000 printer is <Power ON>.")
        End If
    End Sub
    Private Sub AddList1(ByVal ss As String)
        ' Pumping messages before and after the write lets the list repaint during long handlers
        ' that make many calls in a row.
        System.Windows.Forms.Application.DoEvents()
        VB6.SetItemString(List1, idx1, ss)
        idx1 = idx1 + 1
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub AddList2(ByVal ss As String)
        System.Windows.Forms.Application.DoEvents()
        VB6.SetItemString(List2, idx2, ss)
        idx2 = idx2 + 1
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub cmdRetrieveSt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRetrieveSt.Click
        Dim pStatistics As String
        Dim errDsp, fname, foundFile As String
        System.Windows.Forms.Application.DoEvents()
        ' pStatistics carries the requested names in and receives the statistics text back, which
        ' is what gets written to the file.
        pStatistics = txtRetrieveSt.Text
        errDsp = ""
        foundFile = ""
        With OPOSPOSPrinter1
            .RetrieveStatistics(pStatistics)
            ' Success is judged by the control's ResultCode after the call; on failure the message
            ' is shown and the file is left untouched.
            If (.ResultCode <> 0) Then
                errDsp = "RetrieveStatistics method error." & vbCrLf & vbCrLf
                errDsp += "ResultCode = " & .ResultCode & vbCrLf
                errDsp += "ResultCodeExtended = " & .ResultCodeExtended
                MsgBox(errDsp, MsgBoxStyle.Exclamation, "CashDrawer")
                Exit Sub
            End If
        End With

        ' demo.xml is written beside the executable.
        fname = My.Application.Info.DirectoryPath & "\demo.xml"
        foundFile = Dir(fname)   ' Check for file.
        If foundFile <> "" Then  ' File exists.
            ' An existing file is deleted first so bytes from a longer earlier file cannot trail
            ' the new content.
            Kill(fname)
        End If

        FileOpen(1, fname, OpenMode.Binary, OpenAccess.Write)
        FilePut(1, pStatistics)
        ' The file is closed before the browser form is shown, so it is complete when that form
        ' reads it.
        FileClose(1)
        RetrieveStBrowser.Show()
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        ' Text2 is rewritten only when the state changes, not on every tick.
        If (nowState <> OPOSPOSPrinter1.CtlState) Then
            nowState = OPOSPOSPrinter1.CtlState
            Text2.Text = PPState(nowState)
        End If


    End Sub
    ''' <summary>
    ''' Maps CtlState 1 to 4 to their OPOS state names; any other value, including nowState's
    ''' initial -1, gives an empty string.
    ''' </summary>
    Private Function PPState(ByRef mState As Short) As String
        If (mState = 1) Then
            PPState = "OPOS_S_Closed"
        ElseIf (mState = 2) Then
            PPState = "OPOS_S_Idle"
        ElseIf (mState = 3) Then
            PPState = "OPOS_S_Busy"
        ElseIf (mState = 4) Then
            PPState = "OPOS_S_Error"
        Else
            PPState = ""
        End If
    End Function


    Private Sub cmdPrtMemoryBitmap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrtMemoryBitmap.Click
        Dim ss() As Byte
        Dim i As Integer
        Dim bitmapPath As String
        Dim foundFile As String
        Dim imageData As String
        ob = OPOSPOSPrinter1

        ' Does nothing if the device is Closed (1); otherwise waits until it is Idle (2).
        If ob.CtlState = 1 Then Exit Sub
        While ob.CtlState <> 2
            System.Windows.Forms.Application.DoEvents()
        End While

        bitmapPath = My.Application.Info.DirectoryPath & "\ss.bmp"

        foundFile = Dir(bitmapPath)   ' Check for file.
        ' If ss.bmp is missing next to the executable, the handler ends without printing or
        ' logging anything.
        If foundFile <> "" Then  ' File exists.
            ss = My.Computer.FileSystem.ReadAllBytes(bitmapPath)
            imageData = ""
            For i = 0 To ss.Length - 1
                ' Each byte becomes three decimal digits; bytes 66 and 7 give "066007", so the
                ' image text is three times the file length.
                imageData = imageData & Format(ss(i), "000")
            Next i

            AddList2("PrintNormal(): " & Str( _
                   ob.PrintNormal(2, "PrintMemoryBitmap" & vbLf)))
            ' Decimal conversion lets PrintMemoryBitmap turn each three-digit group back into one
            ' byte; it is reset to 0 right after so later plain text is not decoded.
            ob.BinaryConversion = 2
            AddList2("PrintMemoryBitmap= " & Str( _
                                    ob.PrintMemoryBitmap(2, imageData, 1, -11, -2)))
            ob.BinaryConversion = 0
            System.Windows.Forms.Application.DoEvents()
        End If

    End Sub
End Class
