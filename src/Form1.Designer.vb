<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Form1
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtDirectIO As System.Windows.Forms.TextBox
    Public WithEvents ComboDirectIO As System.Windows.Forms.ComboBox
    Public WithEvents cmdDirectIO As System.Windows.Forms.Button
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents cmdEXIT As System.Windows.Forms.Button
    Public WithEvents textReceipt As System.Windows.Forms.RichTextBox
    Public WithEvents cmdPrintData As System.Windows.Forms.Button
    Public WithEvents cmdBarCode As System.Windows.Forms.Button
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents Text2 As System.Windows.Forms.TextBox
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents cmdCLOSE As System.Windows.Forms.Button
    Public WithEvents cmdRetrieveSt As System.Windows.Forms.Button
    Public WithEvents txtRetrieveSt As System.Windows.Forms.TextBox
    Public WithEvents Frame5 As System.Windows.Forms.GroupBox
    Public WithEvents List2 As System.Windows.Forms.ListBox
    Public WithEvents cmdPrintBMP As System.Windows.Forms.Button
    Public WithEvents List1 As System.Windows.Forms.ListBox
    Public WithEvents cmdCutPaper As System.Windows.Forms.Button
    Public WithEvents cmdFontPrint As System.Windows.Forms.Button
    Public WithEvents cmdSetBMP As System.Windows.Forms.Button
    Public WithEvents cmdCheckHealth As System.Windows.Forms.Button
    Public WithEvents cmdOPEN As System.Windows.Forms.Button
    Public WithEvents OPOSPOSPrinter1 As AxOposPOSPrinter_CCO.AxOPOSPOSPrinter
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmdPrtMemoryBitmap As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.txtDirectIO = New System.Windows.Forms.TextBox
        Me.ComboDirectIO = New System.Windows.Forms.ComboBox
        Me.cmdDirectIO = New System.Windows.Forms.Button
        Me.cmdEXIT = New System.Windows.Forms.Button
        Me.textReceipt = New System.Windows.Forms.RichTextBox
        Me.cmdPrintData = New System.Windows.Forms.Button
        Me.cmdBarCode = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Text2 = New System.Windows.Forms.TextBox
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.cmdCLOSE = New System.Windows.Forms.Button
        Me.Frame5 = New System.Windows.Forms.GroupBox
        Me.cmdRetrieveSt = New System.Windows.Forms.Button
        Me.txtRetrieveSt = New System.Windows.Forms.TextBox
        Me.List2 = New System.Windows.Forms.ListBox
        Me.cmdPrintBMP = New System.Windows.Forms.Button
        Me.List1 = New System.Windows.Forms.ListBox
        Me.cmdCutPaper = New System.Windows.Forms.Button
        Me.cmdFontPrint = New System.Windows.Forms.Button
        Me.cmdSetBMP = New System.Windows.Forms.Button
        Me.cmdCheckHealth = New System.Windows.Forms.Button
        Me.cmdOPEN = New System.Windows.Forms.Button
        Me.OPOSPOSPrinter1 = New AxOposPOSPrinter_CCO.AxOPOSPOSPrinter
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdPrtMemoryBitmap = New System.Windows.Forms.Button
        Me.Frame1.SuspendLayout()
        Me.Frame5.SuspendLayout()
        CType(Me.OPOSPOSPrinter1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.txtDirectIO)
        Me.Frame1.Controls.Add(Me.ComboDirectIO)
        Me.Frame1.Controls.Add(Me.cmdDirectIO)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(448, 400)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(137, 137)
        Me.Frame1.TabIndex = 20
        Me.Frame1.TabStop = False
        '
        'txtDirectIO
        '
        Me.txtDirectIO.AcceptsReturn = True
        Me.txtDirectIO.BackColor = System.Drawing.SystemColors.Window
        Me.txtDirectIO.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDirectIO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDirectIO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDirectIO.Location = New System.Drawing.Point(8, 56)
        Me.txtDirectIO.MaxLength = 0
        Me.txtDirectIO.Name = "txtDirectIO"
        Me.txtDirectIO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDirectIO.Size = New System.Drawing.Size(121, 21)
        Me.txtDirectIO.TabIndex = 23
        Me.txtDirectIO.Text = "Hex command..."
        '
        'ComboDirectIO
        '
        Me.ComboDirectIO.BackColor = System.Drawing.SystemColors.Window
        Me.ComboDirectIO.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboDirectIO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboDirectIO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboDirectIO.Items.AddRange(New Object() {"Initial Printer", "Enable panel button", "Disable panel button", "Kick Drawer 1", "Turns ON upside-down printing", "Turns OFF upside-down printing", "Print NV bit image 1"})
        Me.ComboDirectIO.Location = New System.Drawing.Point(8, 16)
        Me.ComboDirectIO.Name = "ComboDirectIO"
        Me.ComboDirectIO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboDirectIO.Size = New System.Drawing.Size(121, 23)
        Me.ComboDirectIO.TabIndex = 22
        '
        'cmdDirectIO
        '
        Me.cmdDirectIO.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDirectIO.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDirectIO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDirectIO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDirectIO.Location = New System.Drawing.Point(8, 88)
        Me.cmdDirectIO.Name = "cmdDirectIO"
        Me.cmdDirectIO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDirectIO.Size = New System.Drawing.Size(121, 33)
        Me.cmdDirectIO.TabIndex = 21
        Me.cmdDirectIO.Text = "Direct IO Print"
        Me.cmdDirectIO.UseVisualStyleBackColor = False
        '
        'cmdEXIT
        '
        Me.cmdEXIT.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEXIT.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEXIT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEXIT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEXIT.Location = New System.Drawing.Point(464, 346)
        Me.cmdEXIT.Name = "cmdEXIT"
        Me.cmdEXIT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEXIT.Size = New System.Drawing.Size(105, 33)
        Me.cmdEXIT.TabIndex = 3
        Me.cmdEXIT.Text = "Exit"
        Me.cmdEXIT.UseVisualStyleBackColor = False
        '
        'textReceipt
        '
        Me.textReceipt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textReceipt.Location = New System.Drawing.Point(8, 48)
        Me.textReceipt.Name = "textReceipt"
        Me.textReceipt.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.textReceipt.Size = New System.Drawing.Size(425, 73)
        Me.textReceipt.TabIndex = 19
        Me.textReceipt.Text = "Please input data to print..."
        '
        'cmdPrintData
        '
        Me.cmdPrintData.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrintData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrintData.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrintData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrintData.Location = New System.Drawing.Point(464, 82)
        Me.cmdPrintData.Name = "cmdPrintData"
        Me.cmdPrintData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintData.Size = New System.Drawing.Size(105, 33)
        Me.cmdPrintData.TabIndex = 18
        Me.cmdPrintData.Text = "Print Data"
        Me.cmdPrintData.UseVisualStyleBackColor = False
        '
        'cmdBarCode
        '
        Me.cmdBarCode.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBarCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBarCode.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBarCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBarCode.Location = New System.Drawing.Point(464, 247)
        Me.cmdBarCode.Name = "cmdBarCode"
        Me.cmdBarCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBarCode.Size = New System.Drawing.Size(105, 33)
        Me.cmdBarCode.TabIndex = 17
        Me.cmdBarCode.Text = "BarCode"
        Me.cmdBarCode.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'Text2
        '
        Me.Text2.AcceptsReturn = True
        Me.Text2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text2.Location = New System.Drawing.Point(309, 16)
        Me.Text2.MaxLength = 0
        Me.Text2.Name = "Text2"
        Me.Text2.ReadOnly = True
        Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text2.Size = New System.Drawing.Size(124, 21)
        Me.Text2.TabIndex = 16
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.Location = New System.Drawing.Point(109, 16)
        Me.Text1.MaxLength = 0
        Me.Text1.Name = "Text1"
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.Size = New System.Drawing.Size(105, 21)
        Me.Text1.TabIndex = 13
        Me.Text1.Text = "PP Demo"
        '
        'cmdCLOSE
        '
        Me.cmdCLOSE.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCLOSE.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCLOSE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCLOSE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCLOSE.Location = New System.Drawing.Point(464, 313)
        Me.cmdCLOSE.Name = "cmdCLOSE"
        Me.cmdCLOSE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCLOSE.Size = New System.Drawing.Size(105, 33)
        Me.cmdCLOSE.TabIndex = 2
        Me.cmdCLOSE.Text = "Close"
        Me.cmdCLOSE.UseVisualStyleBackColor = False
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.cmdRetrieveSt)
        Me.Frame5.Controls.Add(Me.txtRetrieveSt)
        Me.Frame5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(8, 392)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(440, 135)
        Me.Frame5.TabIndex = 9
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Device Statistics"
        '
        'cmdRetrieveSt
        '
        Me.cmdRetrieveSt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRetrieveSt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRetrieveSt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRetrieveSt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRetrieveSt.Location = New System.Drawing.Point(8, 104)
        Me.cmdRetrieveSt.Name = "cmdRetrieveSt"
        Me.cmdRetrieveSt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRetrieveSt.Size = New System.Drawing.Size(113, 21)
        Me.cmdRetrieveSt.TabIndex = 11
        Me.cmdRetrieveSt.Text = "Retrieve Statistics"
        Me.cmdRetrieveSt.UseVisualStyleBackColor = False
        '
        'txtRetrieveSt
        '
        Me.txtRetrieveSt.AcceptsReturn = True
        Me.txtRetrieveSt.BackColor = System.Drawing.SystemColors.Window
        Me.txtRetrieveSt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRetrieveSt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRetrieveSt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRetrieveSt.Location = New System.Drawing.Point(8, 16)
        Me.txtRetrieveSt.MaxLength = 0
        Me.txtRetrieveSt.Multiline = True
        Me.txtRetrieveSt.Name = "txtRetrieveSt"
        Me.txtRetrieveSt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRetrieveSt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRetrieveSt.Size = New System.Drawing.Size(425, 83)
        Me.txtRetrieveSt.TabIndex = 10
        '
        'List2
        '
        Me.List2.BackColor = System.Drawing.SystemColors.Control
        Me.List2.Cursor = System.Windows.Forms.Cursors.Default
        Me.List2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.List2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List2.ItemHeight = 15
        Me.List2.Location = New System.Drawing.Point(8, 128)
        Me.List2.Name = "List2"
        Me.List2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.List2.Size = New System.Drawing.Size(209, 259)
        Me.List2.TabIndex = 12
        '
        'cmdPrintBMP
        '
        Me.cmdPrintBMP.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrintBMP.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrintBMP.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrintBMP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrintBMP.Location = New System.Drawing.Point(464, 148)
        Me.cmdPrintBMP.Name = "cmdPrintBMP"
        Me.cmdPrintBMP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintBMP.Size = New System.Drawing.Size(105, 33)
        Me.cmdPrintBMP.TabIndex = 8
        Me.cmdPrintBMP.Text = "PrintBitmap"
        Me.cmdPrintBMP.UseVisualStyleBackColor = False
        '
        'List1
        '
        Me.List1.BackColor = System.Drawing.SystemColors.Window
        Me.List1.Cursor = System.Windows.Forms.Cursors.Default
        Me.List1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List1.ItemHeight = 15
        Me.List1.Location = New System.Drawing.Point(224, 128)
        Me.List1.Name = "List1"
        Me.List1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.List1.Size = New System.Drawing.Size(209, 259)
        Me.List1.TabIndex = 7
        '
        'cmdCutPaper
        '
        Me.cmdCutPaper.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCutPaper.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCutPaper.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCutPaper.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCutPaper.Location = New System.Drawing.Point(464, 280)
        Me.cmdCutPaper.Name = "cmdCutPaper"
        Me.cmdCutPaper.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCutPaper.Size = New System.Drawing.Size(105, 33)
        Me.cmdCutPaper.TabIndex = 6
        Me.cmdCutPaper.Text = "CutPaper"
        Me.cmdCutPaper.UseVisualStyleBackColor = False
        '
        'cmdFontPrint
        '
        Me.cmdFontPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFontPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFontPrint.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFontPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFontPrint.Location = New System.Drawing.Point(464, 214)
        Me.cmdFontPrint.Name = "cmdFontPrint"
        Me.cmdFontPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFontPrint.Size = New System.Drawing.Size(105, 33)
        Me.cmdFontPrint.TabIndex = 5
        Me.cmdFontPrint.Text = "Font Print"
        Me.cmdFontPrint.UseVisualStyleBackColor = False
        '
        'cmdSetBMP
        '
        Me.cmdSetBMP.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetBMP.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetBMP.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetBMP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetBMP.Location = New System.Drawing.Point(464, 115)
        Me.cmdSetBMP.Name = "cmdSetBMP"
        Me.cmdSetBMP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetBMP.Size = New System.Drawing.Size(105, 33)
        Me.cmdSetBMP.TabIndex = 4
        Me.cmdSetBMP.Text = "SetBitmap"
        Me.cmdSetBMP.UseVisualStyleBackColor = False
        '
        'cmdCheckHealth
        '
        Me.cmdCheckHealth.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCheckHealth.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCheckHealth.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCheckHealth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCheckHealth.Location = New System.Drawing.Point(464, 49)
        Me.cmdCheckHealth.Name = "cmdCheckHealth"
        Me.cmdCheckHealth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCheckHealth.Size = New System.Drawing.Size(105, 33)
        Me.cmdCheckHealth.TabIndex = 1
        Me.cmdCheckHealth.Text = "CheckHealth"
        Me.cmdCheckHealth.UseVisualStyleBackColor = False
        '
        'cmdOPEN
        '
        Me.cmdOPEN.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOPEN.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOPEN.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOPEN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOPEN.Location = New System.Drawing.Point(464, 16)
        Me.cmdOPEN.Name = "cmdOPEN"
        Me.cmdOPEN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOPEN.Size = New System.Drawing.Size(105, 33)
        Me.cmdOPEN.TabIndex = 0
        Me.cmdOPEN.Text = "Open"
        Me.cmdOPEN.UseVisualStyleBackColor = False
        '
        'OPOSPOSPrinter1
        '
        Me.OPOSPOSPrinter1.Enabled = True
        Me.OPOSPOSPrinter1.Location = New System.Drawing.Point(221, 0)
        Me.OPOSPOSPrinter1.Name = "OPOSPOSPrinter1"
        Me.OPOSPOSPrinter1.OcxState = CType(resources.GetObject("OPOSPOSPrinter1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.OPOSPOSPrinter1.Size = New System.Drawing.Size(41, 41)
        Me.OPOSPOSPrinter1.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(261, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(49, 17)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "STATE:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(7, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(121, 17)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Printer Device Name:"
        '
        'cmdPrtMemoryBitmap
        '
        Me.cmdPrtMemoryBitmap.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrtMemoryBitmap.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrtMemoryBitmap.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrtMemoryBitmap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrtMemoryBitmap.Location = New System.Drawing.Point(464, 181)
        Me.cmdPrtMemoryBitmap.Name = "cmdPrtMemoryBitmap"
        Me.cmdPrtMemoryBitmap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrtMemoryBitmap.Size = New System.Drawing.Size(105, 33)
        Me.cmdPrtMemoryBitmap.TabIndex = 22
        Me.cmdPrtMemoryBitmap.Text = "PrtMemoryBmp"
        Me.cmdPrtMemoryBitmap.UseVisualStyleBackColor = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(586, 542)
        Me.Controls.Add(Me.cmdPrtMemoryBitmap)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdEXIT)
        Me.Controls.Add(Me.textReceipt)
        Me.Controls.Add(Me.cmdPrintData)
        Me.Controls.Add(Me.cmdBarCode)
        Me.Controls.Add(Me.Text2)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.cmdCLOSE)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.List2)
        Me.Controls.Add(Me.cmdPrintBMP)
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.cmdCutPaper)
        Me.Controls.Add(Me.cmdFontPrint)
        Me.Controls.Add(Me.cmdSetBMP)
        Me.Controls.Add(Me.cmdCheckHealth)
        Me.Controls.Add(Me.cmdOPEN)
        Me.Controls.Add(Me.OPOSPOSPrinter1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Caldanex POS Printer OPOS Control Demo"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        CType(Me.OPOSPOSPrinter1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
