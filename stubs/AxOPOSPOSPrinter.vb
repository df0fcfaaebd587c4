' Stand-in for the ActiveX control of an OPOS POS receipt printer, a device that is not to be had
' here (and there is no COM). It keeps to the OPOS rules in shared/opos-facts.md. Its paper is a
' file named after the device name with .prn, in the working directory: text goes there as bytes,
' and bitmaps, barcodes, rotations, cuts, health checks and direct IO as marker lines in brackets.
Namespace AxOposPOSPrinter_CCO

    Public Class _IOPOSPOSPrinterEvents_ErrorEventEvent
        Public resultCode, resultCodeExtended, errorLocus, pErrorResponse As Integer

        Public Sub New(ByVal resultCode As Integer, ByVal resultCodeExtended As Integer, ByVal errorLocus As Integer, ByVal pErrorResponse As Integer)
            Me.resultCode = resultCode
            Me.resultCodeExtended = resultCodeExtended
            Me.errorLocus = errorLocus
            Me.pErrorResponse = pErrorResponse
        End Sub
    End Class

    Public Class _IOPOSPOSPrinterEvents_OutputCompleteEventEvent
        Public outputID As Integer

        Public Sub New(ByVal outputID As Integer)
            Me.outputID = outputID
        End Sub
    End Class

    Public Class _IOPOSPOSPrinterEvents_StatusUpdateEventEvent
        Public data As Integer

        Public Sub New(ByVal data As Integer)
            Me.data = data
        End Sub
    End Class

    Public Class AxOPOSPOSPrinter
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Event ErrorEvent(ByVal sender As Object, ByVal e As _IOPOSPOSPrinterEvents_ErrorEventEvent)
        Public Event OutputCompleteEvent(ByVal sender As Object, ByVal e As _IOPOSPOSPrinterEvents_OutputCompleteEventEvent)
        Public Event StatusUpdateEvent(ByVal sender As Object, ByVal e As _IOPOSPOSPrinterEvents_StatusUpdateEventEvent)

        Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
        Dim paperFile As String
        Dim state As Integer = 1
        Dim result, conversion, lastOutputID As Integer
        Dim isClaimed, isEnabled, async, flagIdle, mapping, working As Boolean
        ''' <summary>
        ''' Output held by TransactionPrint(2, 11); Nothing outside a transaction.
        ''' </summary>
        Dim held As StringBuilder
        Dim requests As New Queue(Of KeyValuePair(Of Integer, Action))
        ''' <summary>
        ''' The marker line of each bitmap that SetBitmap stored, by its number.
        ''' </summary>
        Dim bitmaps As New Dictionary(Of Integer, String)
        Dim openedAt As Date
        Dim barcodes, cuts, faults, characters, lineFeeds, lines As Integer

        Public Property OcxState As AxHost.State

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Function Open(ByVal deviceName As String) As Integer
            If state <> 1 Then Return Done(106)
            If Trim(deviceName) = "" Then Return Done(109)
            paperFile = deviceName & ".prn"
            openedAt = Now
            barcodes = 0 : cuts = 0 : faults = 0 : characters = 0 : lineFeeds = 0 : lines = 0
            state = 2
            Return Done(0)
        End Function

        Public Function ClaimDevice(ByVal timeout As Integer) As Integer
            If state = 1 Then Return Done(101)
            isClaimed = True
            Return Done(0)
        End Function

        Public Function Close() As Integer
            If state = 1 Then Return Done(101)
            isClaimed = False : isEnabled = False : async = False : flagIdle = False : mapping = False
            conversion = 0
            held = Nothing
            requests.Clear()
            bitmaps.Clear()
            state = 1
            Return Done(0)
        End Function

        Public ReadOnly Property CtlState() As Integer
            Get
                Return state
            End Get
        End Property

        Public ReadOnly Property Claimed() As Boolean
            Get
                Return isClaimed
            End Get
        End Property

        Public Property DeviceEnabled() As Boolean
            Get
                Return isEnabled
            End Get
            Set(ByVal value As Boolean)
                If state = 1 Then
                    Done(101)
                ElseIf Not isClaimed Then
                    Done(103)
                Else
                    isEnabled = value
                    Done(0)
                End If
            End Set
        End Property

        Public ReadOnly Property ResultCode() As Integer
            Get
                Return result
            End Get
        End Property

        Public ReadOnly Property ResultCodeExtended() As Integer
            Get
                Return 0
            End Get
        End Property

        Public Property AsyncMode() As Boolean
            Get
                Return async
            End Get
            Set(ByVal value As Boolean)
                If Done(WhenOpen(0)) = 0 Then async = value
            End Set
        End Property

        ''' <summary>
        ''' Set True, one StatusUpdateEvent 1001 follows when the device is (or next becomes) idle,
        ''' and the property goes back to False.
        ''' </summary>
        Public Property FlagWhenIdle() As Boolean
            Get
                Return flagIdle
            End Get
            Set(ByVal value As Boolean)
                If Done(WhenOpen(0)) = 0 Then flagIdle = value
                If flagIdle Then Post()
            End Set
        End Property

        Public Property BinaryConversion() As Integer
            Get
                Return conversion
            End Get
            Set(ByVal value As Integer)
                If Done(WhenOpen(If(value < 0 Or value > 2, 106, 0))) = 0 Then conversion = value
            End Set
        End Property

        Public Property MapCharacterSet() As Boolean
            Get
                Return mapping
            End Get
            Set(ByVal value As Boolean)
                If Done(WhenOpen(0)) = 0 Then mapping = value
            End Set
        End Property

        Public ReadOnly Property CharacterSet() As Integer
            Get
                Return If(state = 1, 0, 999)
            End Get
        End Property

        Public ReadOnly Property CharacterSetList() As String
            Get
                Return If(state = 1, "", "998,999")
            End Get
        End Property

        Public ReadOnly Property CapMapCharacterSet() As Boolean
            Get
                Return state <> 1
            End Get
        End Property

        Public ReadOnly Property CapRecBarCode() As Boolean
            Get
                Return state <> 1
            End Get
        End Property

        Public ReadOnly Property CapStatisticsReporting() As Boolean
            Get
                Return state <> 1
            End Get
        End Property

        Public ReadOnly Property RecLineHeight() As Integer
            Get
                Return If(state = 1, 0, 24)
            End Get
        End Property

        Public ReadOnly Property RecLineSpacing() As Integer
            Get
                Return If(state = 1, 0, 30)
            End Get
        End Property

        Public ReadOnly Property RecLineWidth() As Integer
            Get
                Return If(state = 1, 0, 576)
            End Get
        End Property

        Public ReadOnly Property RecBitmapRotationList() As String
            Get
                Return If(state = 1, "", "0,R90,L90,180")
            End Get
        End Property

        ''' <summary>
        ''' Prints the data; escape sequences reach the paper as they come, but ESC "|nB" prints
        ''' bitmap n that SetBitmap stored.
        ''' </summary>
        Public Function PrintNormal(ByVal station As Integer, ByVal data As String) As Integer
            Dim text As String = Decoded(data)
            Return Output(station, If(text Is Nothing, 106, 0), Sub() PrintText(text))
        End Function

        Public Function PrintBarCode(ByVal station As Integer, ByVal data As String, ByVal symbology As Integer, ByVal height As Integer, ByVal width As Integer, ByVal alignment As Integer, ByVal textPosition As Integer) As Integer
            Return Output(station, If(data = "", 106, 0),
                Sub()
                    Paper("[barcode " & symbology & " " & data & "]" & vbCrLf)
                    barcodes += 1
                End Sub)
        End Function

        Public Function PrintBitmap(ByVal station As Integer, ByVal fileName As String, ByVal width As Integer, ByVal alignment As Integer) As Integer
            Dim marker As String = Nothing
            Dim problem As Integer = BitmapFile(fileName, marker)
            Return Output(station, problem, Sub() Paper(marker))
        End Function

        Public Function PrintMemoryBitmap(ByVal station As Integer, ByVal data As String, ByVal type As Integer, ByVal width As Integer, ByVal alignment As Integer) As Integer
            Dim bytes As String = Decoded(data)
            Dim marker As String = Nothing
            If bytes IsNot Nothing And type = 1 Then marker = BitmapMarker("memory", Latin1.GetBytes(bytes))
            Return Output(station, If(marker Is Nothing, 106, 0), Sub() Paper(marker))
        End Function

        Public Function SetBitmap(ByVal bitmapNumber As Integer, ByVal station As Integer, ByVal fileName As String, ByVal width As Integer, ByVal alignment As Integer) As Integer
            Dim marker As String = Nothing
            If Done(Refused(station, BitmapFile(fileName, marker))) = 0 Then bitmaps(bitmapNumber) = marker
            Return result
        End Function

        Public Function RotatePrint(ByVal station As Integer, ByVal rotation As Integer) As Integer
            Dim problem As Integer = If(Array.IndexOf({1, 257, 258, 259}, rotation) < 0, 106, 0)
            Return Output(station, problem, Sub() Paper("[rotate " & rotation & "]" & vbCrLf))
        End Function

        ''' <summary>
        ''' 11 holds all later output until 12 prints it in one piece.
        ''' </summary>
        Public Function TransactionPrint(ByVal station As Integer, ByVal controlCode As Integer) As Integer
            Return Output(station, If(controlCode = 11 Or controlCode = 12, 0, 106),
                Sub()
                    If controlCode = 11 Then
                        held = New StringBuilder
                    ElseIf held IsNot Nothing Then
                        Dim text As String = held.ToString()
                        held = Nothing
                        Paper(text)
                    End If
                End Sub)
        End Function

        Public Function CutPaper(ByVal percentage As Integer) As Integer
            Return Output(2, If(percentage < 0 Or percentage > 100, 106, 0),
                Sub()
                    Paper("[cut " & percentage & "%]" & vbCrLf)
                    cuts += 1
                End Sub)
        End Function

        ''' <summary>
        ''' Level 2, the external check, puts a marker line on the paper.
        ''' </summary>
        Public Function CheckHealth(ByVal level As Integer) As Integer
            If Done(Refused(2, If(level < 1 Or level > 3, 106, 0))) = 0 And level = 2 Then
                Done(Run(Sub() Paper("[check health external]" & vbCrLf)))
            End If
            Return result
        End Function

        ''' <summary>
        ''' Sends the characters of text to the printer as bytes; an empty text sends nothing.
        ''' </summary>
        Public Function DirectIO(ByVal command As Integer, ByRef data As Integer, ByRef text As String) As Integer
            Dim bytes As String = text
            If Done(Refused(2, 0)) = 0 And bytes <> "" Then
                Done(Run(Sub() Paper("[direct io " & String.Join(" ", bytes.Select(Function(c) Hex(AscW(c)).PadLeft(2, "0"c))) & "]" & vbCrLf)))
            End If
            Return result
        End Function

        ''' <summary>
        ''' Takes comma-separated statistic names ("" for all) and hands back, in the same string,
        ''' an XML document with an element for each; an unknown name gives 106.
        ''' </summary>
        Public Function RetrieveStatistics(ByRef statistics As String) As Integer
            If Done(Refused(2, 0)) <> 0 Then Return result
            Dim all As Dictionary(Of String, String) = StatisticValues()
            Dim names() As String = If(statistics = "", all.Keys.ToArray(), statistics.Split(","c))
            Dim document As New XElement("UPOSStat")
            For Each name As String In names
                If Not all.ContainsKey(name.Trim()) Then Return Done(106)
                document.Add(New XElement(name.Trim(), all(name.Trim())))
            Next
            statistics = "<?xml version=""1.0""?>" & vbCrLf & document.ToString()
            Return Done(0)
        End Function

        Private Function StatisticValues() As Dictionary(Of String, String)
            Dim all As New Dictionary(Of String, String)
            all("UnifiedPOSVersion") = "1.14"
            all("DeviceCategory") = "POSPrinter"
            all("ManufacturerName") = "stubs"
            all("ModelName") = "Receipt printer stand-in"
            all("SerialNumber") = "0"
            all("ManufacturerDate") = ""
            all("MechanicalRevision") = "1.0"
            all("FirmwareRevision") = "1.0"
            all("Interface") = "File"
            all("InstallationDate") = ""
            all("HoursPoweredCount") = Int((Now - openedAt).TotalHours)
            all("CommunicationErrorCount") = 0
            all("BarcodePrintedCount") = barcodes
            all("MaximumTempReachedCount") = 0
            all("NVRAMWriteCount") = 0
            all("PaperCutCount") = cuts
            all("FailedPaperCutCount") = 0
            all("PrinterFaultCount") = faults
            all("ReceiptCharacterPrintedCount") = characters
            all("ReceiptCoverOpenCount") = 0
            all("ReceiptLineFeedCount") = lineFeeds
            all("ReceiptLinePrintedCount") = lines
            Return all
        End Function

        Private Function Done(ByVal code As Integer) As Integer
            result = code
            Return code
        End Function

        ''' <summary>
        ''' 101 while closed, else the problem that the caller found.
        ''' </summary>
        Private Function WhenOpen(ByVal problem As Integer) As Integer
            Return If(state = 1, 101, problem)
        End Function

        ''' <summary>
        ''' Why an output call can't run: closed, not claimed, disabled, not the receipt station, or
        ''' the problem that the caller found in its arguments; 0 when it can.
        ''' </summary>
        Private Function Refused(ByVal station As Integer, ByVal problem As Integer) As Integer
            If state = 1 Then Return 101
            If Not isClaimed Then Return 103
            If Not isEnabled Then Return 105
            If station <> 2 Then Return 106
            Return problem
        End Function

        ''' <summary>
        ''' Runs the work now, or with AsyncMode queues it under a new output ID for WorkOff.
        ''' </summary>
        Private Function Output(ByVal station As Integer, ByVal problem As Integer, ByVal work As Action) As Integer
            If Done(Refused(station, problem)) <> 0 Then Return result
            If Not async Then Return Done(Run(work))
            lastOutputID += 1
            requests.Enqueue(New KeyValuePair(Of Integer, Action)(lastOutputID, work))
            state = 3
            Post()
            Return result
        End Function

        Private Function Run(ByVal work As Action) As Integer
            Try
                work()
                Return 0
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try
            faults += 1
            Return 111
        End Function

        ''' <summary>
        ''' Has WorkOff run on the UI thread when its message loop next runs.
        ''' </summary>
        Private Sub Post()
            If Not IsHandleCreated Then CreateHandle()
            BeginInvoke(New MethodInvoker(AddressOf WorkOff))
        End Sub

        ''' <summary>
        ''' Works off the queued requests in order, each raising OutputCompleteEvent, or on failure
        ''' ErrorEvent with CtlState Error, after which the rest is cleared. Then, idle, raises the
        ''' StatusUpdateEvent that FlagWhenIdle asked for.
        ''' </summary>
        Private Sub WorkOff()
            If working Then Return
            working = True
            Do While requests.Count > 0 And state <> 1
                Dim request As KeyValuePair(Of Integer, Action) = requests.Dequeue()
                If Run(request.Value) = 0 Then
                    RaiseEvent OutputCompleteEvent(Me, New _IOPOSPOSPrinterEvents_OutputCompleteEventEvent(request.Key))
                Else
                    state = 4
                    RaiseEvent ErrorEvent(Me, New _IOPOSPOSPrinterEvents_ErrorEventEvent(111, 0, 1, 12))
                    requests.Clear()
                    held = Nothing
                End If
            Loop
            working = False
            If state = 1 Then Return
            state = 2
            If flagIdle Then
                flagIdle = False
                RaiseEvent StatusUpdateEvent(Me, New _IOPOSPOSPrinterEvents_StatusUpdateEventEvent(1001))
            End If
        End Sub

        ''' <summary>
        ''' With BinaryConversion 2, the three-digit decimal groups of data as characters, else data
        ''' as it is; Nothing when a group is malformed.
        ''' </summary>
        Private Function Decoded(ByVal data As String) As String
            If conversion <> 2 Then Return data
            If data Is Nothing OrElse data.Length Mod 3 <> 0 OrElse Not Regex.IsMatch(data, "^[0-9]*$") Then Return Nothing
            Dim text As New StringBuilder
            For i As Integer = 0 To data.Length - 1 Step 3
                If CInt(data.Substring(i, 3)) > 255 Then Return Nothing
                text.Append(ChrW(CInt(data.Substring(i, 3))))
            Next
            Return text.ToString()
        End Function

        ''' <summary>
        ''' Counts what the text prints and puts it on the paper, each ESC "|nB" as the marker of
        ''' stored bitmap n (nothing when none is stored).
        ''' </summary>
        Private Sub PrintText(ByVal text As String)
            Dim printed As String = Regex.Replace(text, "\x1B\|[0-9]*[a-z]?[A-Z]", "")
            characters += printed.Replace(vbCr, "").Replace(vbLf, "").Length
            lineFeeds += printed.Count(Function(c) c = vbLf)
            lines += printed.Split(vbLf).Count(Function(line) line.Trim(vbCr) <> "")
            Paper(Regex.Replace(text, "\x1B\|([0-9]+)B",
                Function(m) If(bitmaps.ContainsKey(CInt(m.Groups(1).Value)), vbCrLf & bitmaps(CInt(m.Groups(1).Value)), "")))
        End Sub

        Private Sub Paper(ByVal text As String)
            If held IsNot Nothing Then
                held.Append(text)
            Else
                File.AppendAllText(paperFile, text, Latin1)
            End If
        End Sub

        ''' <summary>
        ''' 109 when the file is missing, 106 when it is no BMP, else 0 with its marker line.
        ''' </summary>
        Private Function BitmapFile(ByVal fileName As String, ByRef marker As String) As Integer
            If Not File.Exists(fileName) Then Return 109
            marker = BitmapMarker(fileName, File.ReadAllBytes(fileName))
            Return If(marker Is Nothing, 106, 0)
        End Function

        ''' <summary>
        ''' The marker line of a BMP, with its source and size in pixels; Nothing when the bytes are
        ''' no BMP.
        ''' </summary>
        Private Function BitmapMarker(ByVal source As String, ByVal bytes() As Byte) As String
            If bytes.Length < 26 OrElse bytes(0) <> AscW("B") OrElse bytes(1) <> AscW("M") Then Return Nothing
            Return "[bitmap " & source & " " & BitConverter.ToInt32(bytes, 18) & "x" & Math.Abs(BitConverter.ToInt32(bytes, 22)) & "]" & vbCrLf
        End Function
    End Class
End Namespace
