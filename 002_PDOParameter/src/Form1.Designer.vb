<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Btn_AddNode = New System.Windows.Forms.Button
        Me.Btn_Remove = New System.Windows.Forms.Button
        Me.Btn_Initial = New System.Windows.Forms.Button
        Me.Btn_Shutdown = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Combo_Node = New System.Windows.Forms.ComboBox
        Me.Combo_Baud = New System.Windows.Forms.ComboBox
        Me.Combo_Slot = New System.Windows.Forms.ComboBox
        Me.Pal_PDOInstall = New System.Windows.Forms.Panel
        Me.Btn_InstallPDO = New System.Windows.Forms.Button
        Me.Combo_Install_Type = New System.Windows.Forms.ComboBox
        Me.Text_Install_No = New System.Windows.Forms.TextBox
        Me.Text_Install_ID = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Pal_PDOParameter = New System.Windows.Forms.Panel
        Me.Btn_SetEventTime = New System.Windows.Forms.Button
        Me.Btn_ChangePDOID = New System.Windows.Forms.Button
        Me.Btn_SetEntryNo = New System.Windows.Forms.Button
        Me.Btn_DynamicPDO = New System.Windows.Forms.Button
        Me.Btn_SetTxType = New System.Windows.Forms.Button
        Me.Btn_RemovePDO = New System.Windows.Forms.Button
        Me.List_MapData = New System.Windows.Forms.ListBox
        Me.Combo_PDOID = New System.Windows.Forms.ComboBox
        Me.Text_EventTimer = New System.Windows.Forms.TextBox
        Me.Text_NewID = New System.Windows.Forms.TextBox
        Me.Text_PDOEntryNo = New System.Windows.Forms.TextBox
        Me.Text_EntryData = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Text_TransmitType = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Text_Entry = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Combo_PDOType = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Pal_PDOInstall.SuspendLayout()
        Me.Pal_PDOParameter.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_AddNode
        '
        Me.Btn_AddNode.Location = New System.Drawing.Point(201, 60)
        Me.Btn_AddNode.Name = "Btn_AddNode"
        Me.Btn_AddNode.Size = New System.Drawing.Size(106, 23)
        Me.Btn_AddNode.TabIndex = 21
        Me.Btn_AddNode.Text = "Add Node"
        '
        'Btn_Remove
        '
        Me.Btn_Remove.Location = New System.Drawing.Point(201, 60)
        Me.Btn_Remove.Name = "Btn_Remove"
        Me.Btn_Remove.Size = New System.Drawing.Size(106, 23)
        Me.Btn_Remove.TabIndex = 23
        Me.Btn_Remove.Text = "Remove Node"
        '
        'Btn_Initial
        '
        Me.Btn_Initial.Location = New System.Drawing.Point(201, 31)
        Me.Btn_Initial.Name = "Btn_Initial"
        Me.Btn_Initial.Size = New System.Drawing.Size(106, 23)
        Me.Btn_Initial.TabIndex = 22
        Me.Btn_Initial.Text = "Initial Master"
        '
        'Btn_Shutdown
        '
        Me.Btn_Shutdown.Location = New System.Drawing.Point(201, 31)
        Me.Btn_Shutdown.Name = "Btn_Shutdown"
        Me.Btn_Shutdown.Size = New System.Drawing.Size(106, 23)
        Me.Btn_Shutdown.TabIndex = 24
        Me.Btn_Shutdown.Text = "Shutdown"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(4, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 19)
        Me.Label3.Text = "Node ID"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 19)
        Me.Label2.Text = "Baud Rate"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 19)
        Me.Label1.Text = "Slot No."
        '
        'Combo_Node
        '
        Me.Combo_Node.Items.Add("    1")
        Me.Combo_Node.Items.Add("    2")
        Me.Combo_Node.Items.Add("    3")
        Me.Combo_Node.Items.Add("    4")
        Me.Combo_Node.Items.Add("    5")
        Me.Combo_Node.Items.Add("    6")
        Me.Combo_Node.Items.Add("    7")
        Me.Combo_Node.Items.Add("    8")
        Me.Combo_Node.Items.Add("    9")
        Me.Combo_Node.Items.Add("  10")
        Me.Combo_Node.Items.Add("  11")
        Me.Combo_Node.Items.Add("  12")
        Me.Combo_Node.Items.Add("  13")
        Me.Combo_Node.Items.Add("  14")
        Me.Combo_Node.Items.Add("  15")
        Me.Combo_Node.Items.Add("  16")
        Me.Combo_Node.Items.Add("  17")
        Me.Combo_Node.Items.Add("  18")
        Me.Combo_Node.Items.Add("  19")
        Me.Combo_Node.Items.Add("  20")
        Me.Combo_Node.Items.Add("  21")
        Me.Combo_Node.Items.Add("  22")
        Me.Combo_Node.Items.Add("  23")
        Me.Combo_Node.Items.Add("  24")
        Me.Combo_Node.Items.Add("  25")
        Me.Combo_Node.Items.Add("  26")
        Me.Combo_Node.Items.Add("  27")
        Me.Combo_Node.Items.Add("  28")
        Me.Combo_Node.Items.Add("  29")
        Me.Combo_Node.Items.Add("  30")
        Me.Combo_Node.Items.Add("  31")
        Me.Combo_Node.Items.Add("  32")
        Me.Combo_Node.Items.Add("  33")
        Me.Combo_Node.Items.Add("  34")
        Me.Combo_Node.Items.Add("  35")
        Me.Combo_Node.Items.Add("  36")
        Me.Combo_Node.Items.Add("  37")
        Me.Combo_Node.Items.Add("  38")
        Me.Combo_Node.Items.Add("  39")
        Me.Combo_Node.Items.Add("  40")
        Me.Combo_Node.Items.Add("  41")
        Me.Combo_Node.Items.Add("  42")
        Me.Combo_Node.Items.Add("  43")
        Me.Combo_Node.Items.Add("  44")
        Me.Combo_Node.Items.Add("  45")
        Me.Combo_Node.Items.Add("  46")
        Me.Combo_Node.Items.Add("  47")
        Me.Combo_Node.Items.Add("  48")
        Me.Combo_Node.Items.Add("  49")
        Me.Combo_Node.Items.Add("  50")
        Me.Combo_Node.Items.Add("  51")
        Me.Combo_Node.Items.Add("  52")
        Me.Combo_Node.Items.Add("  53")
        Me.Combo_Node.Items.Add("  54")
        Me.Combo_Node.Items.Add("  55")
        Me.Combo_Node.Items.Add("  56")
        Me.Combo_Node.Items.Add("  57")
        Me.Combo_Node.Items.Add("  58")
        Me.Combo_Node.Items.Add("  59")
        Me.Combo_Node.Items.Add("  60")
        Me.Combo_Node.Items.Add("  61")
        Me.Combo_Node.Items.Add("  62")
        Me.Combo_Node.Items.Add("  63")
        Me.Combo_Node.Items.Add("  64")
        Me.Combo_Node.Items.Add("  65")
        Me.Combo_Node.Items.Add("  66")
        Me.Combo_Node.Items.Add("  67")
        Me.Combo_Node.Items.Add("  68")
        Me.Combo_Node.Items.Add("  69")
        Me.Combo_Node.Items.Add("  70")
        Me.Combo_Node.Items.Add("  71")
        Me.Combo_Node.Items.Add("  72")
        Me.Combo_Node.Items.Add("  73")
        Me.Combo_Node.Items.Add("  74")
        Me.Combo_Node.Items.Add("  75")
        Me.Combo_Node.Items.Add("  76")
        Me.Combo_Node.Items.Add("  77")
        Me.Combo_Node.Items.Add("  78")
        Me.Combo_Node.Items.Add("  79")
        Me.Combo_Node.Items.Add("  80")
        Me.Combo_Node.Items.Add("  81")
        Me.Combo_Node.Items.Add("  82")
        Me.Combo_Node.Items.Add("  83")
        Me.Combo_Node.Items.Add("  84")
        Me.Combo_Node.Items.Add("  85")
        Me.Combo_Node.Items.Add("  86")
        Me.Combo_Node.Items.Add("  87")
        Me.Combo_Node.Items.Add("  88")
        Me.Combo_Node.Items.Add("  89")
        Me.Combo_Node.Items.Add("  90")
        Me.Combo_Node.Items.Add("  91")
        Me.Combo_Node.Items.Add("  92")
        Me.Combo_Node.Items.Add("  93")
        Me.Combo_Node.Items.Add("  94")
        Me.Combo_Node.Items.Add("  95")
        Me.Combo_Node.Items.Add("  96")
        Me.Combo_Node.Items.Add("  97")
        Me.Combo_Node.Items.Add("  98")
        Me.Combo_Node.Items.Add("  99")
        Me.Combo_Node.Items.Add("100")
        Me.Combo_Node.Items.Add("101")
        Me.Combo_Node.Items.Add("102")
        Me.Combo_Node.Items.Add("103")
        Me.Combo_Node.Items.Add("104")
        Me.Combo_Node.Items.Add("105")
        Me.Combo_Node.Items.Add("106")
        Me.Combo_Node.Items.Add("107")
        Me.Combo_Node.Items.Add("108")
        Me.Combo_Node.Items.Add("109")
        Me.Combo_Node.Items.Add("110")
        Me.Combo_Node.Items.Add("111")
        Me.Combo_Node.Items.Add("112")
        Me.Combo_Node.Items.Add("113")
        Me.Combo_Node.Items.Add("114")
        Me.Combo_Node.Items.Add("115")
        Me.Combo_Node.Items.Add("116")
        Me.Combo_Node.Items.Add("117")
        Me.Combo_Node.Items.Add("118")
        Me.Combo_Node.Items.Add("119")
        Me.Combo_Node.Items.Add("120")
        Me.Combo_Node.Items.Add("121")
        Me.Combo_Node.Items.Add("122")
        Me.Combo_Node.Items.Add("123")
        Me.Combo_Node.Items.Add("124")
        Me.Combo_Node.Items.Add("125")
        Me.Combo_Node.Items.Add("126")
        Me.Combo_Node.Items.Add("127")
        Me.Combo_Node.Location = New System.Drawing.Point(69, 60)
        Me.Combo_Node.Name = "Combo_Node"
        Me.Combo_Node.Size = New System.Drawing.Size(126, 23)
        Me.Combo_Node.TabIndex = 18
        '
        'Combo_Baud
        '
        Me.Combo_Baud.Items.Add("    10 kbps")
        Me.Combo_Baud.Items.Add("    20 kbps")
        Me.Combo_Baud.Items.Add("    50 kbps")
        Me.Combo_Baud.Items.Add("  125 kbps")
        Me.Combo_Baud.Items.Add("  250 kbps")
        Me.Combo_Baud.Items.Add("  500 kbps")
        Me.Combo_Baud.Items.Add("  800 kbps")
        Me.Combo_Baud.Items.Add("1000 kbps")
        Me.Combo_Baud.Location = New System.Drawing.Point(69, 31)
        Me.Combo_Baud.Name = "Combo_Baud"
        Me.Combo_Baud.Size = New System.Drawing.Size(126, 23)
        Me.Combo_Baud.TabIndex = 19
        '
        'Combo_Slot
        '
        Me.Combo_Slot.Items.Add("0")
        Me.Combo_Slot.Items.Add("1")
        Me.Combo_Slot.Items.Add("2")
        Me.Combo_Slot.Items.Add("3")
        Me.Combo_Slot.Items.Add("4")
        Me.Combo_Slot.Items.Add("5")
        Me.Combo_Slot.Items.Add("6")
        Me.Combo_Slot.Items.Add("7")
        Me.Combo_Slot.Location = New System.Drawing.Point(69, 2)
        Me.Combo_Slot.Name = "Combo_Slot"
        Me.Combo_Slot.Size = New System.Drawing.Size(126, 23)
        Me.Combo_Slot.TabIndex = 20
        '
        'Pal_PDOInstall
        '
        Me.Pal_PDOInstall.Controls.Add(Me.Btn_InstallPDO)
        Me.Pal_PDOInstall.Controls.Add(Me.Combo_Install_Type)
        Me.Pal_PDOInstall.Controls.Add(Me.Text_Install_No)
        Me.Pal_PDOInstall.Controls.Add(Me.Text_Install_ID)
        Me.Pal_PDOInstall.Controls.Add(Me.Label6)
        Me.Pal_PDOInstall.Controls.Add(Me.Label5)
        Me.Pal_PDOInstall.Controls.Add(Me.Label4)
        Me.Pal_PDOInstall.Location = New System.Drawing.Point(314, 0)
        Me.Pal_PDOInstall.Name = "Pal_PDOInstall"
        Me.Pal_PDOInstall.Size = New System.Drawing.Size(207, 90)
        '
        'Btn_InstallPDO
        '
        Me.Btn_InstallPDO.Location = New System.Drawing.Point(152, 2)
        Me.Btn_InstallPDO.Name = "Btn_InstallPDO"
        Me.Btn_InstallPDO.Size = New System.Drawing.Size(46, 81)
        Me.Btn_InstallPDO.TabIndex = 5
        Me.Btn_InstallPDO.Text = "Install" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " PDO"
        '
        'Combo_Install_Type
        '
        Me.Combo_Install_Type.Items.Add("RxPDO")
        Me.Combo_Install_Type.Items.Add("TxPDO")
        Me.Combo_Install_Type.Location = New System.Drawing.Point(74, 60)
        Me.Combo_Install_Type.Name = "Combo_Install_Type"
        Me.Combo_Install_Type.Size = New System.Drawing.Size(72, 23)
        Me.Combo_Install_Type.TabIndex = 1
        '
        'Text_Install_No
        '
        Me.Text_Install_No.Location = New System.Drawing.Point(74, 31)
        Me.Text_Install_No.MaxLength = 3
        Me.Text_Install_No.Name = "Text_Install_No"
        Me.Text_Install_No.Size = New System.Drawing.Size(72, 23)
        Me.Text_Install_No.TabIndex = 0
        '
        'Text_Install_ID
        '
        Me.Text_Install_ID.Location = New System.Drawing.Point(74, 2)
        Me.Text_Install_ID.MaxLength = 3
        Me.Text_Install_ID.Name = "Text_Install_ID"
        Me.Text_Install_ID.Size = New System.Drawing.Size(72, 23)
        Me.Text_Install_ID.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(5, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 19)
        Me.Label6.Text = "PDO Type"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(5, 35)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 19)
        Me.Label5.Text = "PDO No."
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 19)
        Me.Label4.Text = "PDO ID (h)"
        '
        'Pal_PDOParameter
        '
        Me.Pal_PDOParameter.Controls.Add(Me.Btn_SetEventTime)
        Me.Pal_PDOParameter.Controls.Add(Me.Btn_ChangePDOID)
        Me.Pal_PDOParameter.Controls.Add(Me.Btn_SetEntryNo)
        Me.Pal_PDOParameter.Controls.Add(Me.Btn_DynamicPDO)
        Me.Pal_PDOParameter.Controls.Add(Me.Btn_SetTxType)
        Me.Pal_PDOParameter.Controls.Add(Me.Btn_RemovePDO)
        Me.Pal_PDOParameter.Controls.Add(Me.List_MapData)
        Me.Pal_PDOParameter.Controls.Add(Me.Combo_PDOID)
        Me.Pal_PDOParameter.Controls.Add(Me.Text_EventTimer)
        Me.Pal_PDOParameter.Controls.Add(Me.Text_NewID)
        Me.Pal_PDOParameter.Controls.Add(Me.Text_PDOEntryNo)
        Me.Pal_PDOParameter.Controls.Add(Me.Text_EntryData)
        Me.Pal_PDOParameter.Controls.Add(Me.Label12)
        Me.Pal_PDOParameter.Controls.Add(Me.Label9)
        Me.Pal_PDOParameter.Controls.Add(Me.Text_TransmitType)
        Me.Pal_PDOParameter.Controls.Add(Me.Label11)
        Me.Pal_PDOParameter.Controls.Add(Me.Text_Entry)
        Me.Pal_PDOParameter.Controls.Add(Me.Label8)
        Me.Pal_PDOParameter.Controls.Add(Me.Label10)
        Me.Pal_PDOParameter.Controls.Add(Me.Combo_PDOType)
        Me.Pal_PDOParameter.Controls.Add(Me.Label7)
        Me.Pal_PDOParameter.Location = New System.Drawing.Point(4, 89)
        Me.Pal_PDOParameter.Name = "Pal_PDOParameter"
        Me.Pal_PDOParameter.Size = New System.Drawing.Size(517, 173)
        '
        'Btn_SetEventTime
        '
        Me.Btn_SetEventTime.Location = New System.Drawing.Point(409, 147)
        Me.Btn_SetEventTime.Name = "Btn_SetEventTime"
        Me.Btn_SetEventTime.Size = New System.Drawing.Size(104, 23)
        Me.Btn_SetEventTime.TabIndex = 5
        Me.Btn_SetEventTime.Text = "Set Event Time"
        '
        'Btn_ChangePDOID
        '
        Me.Btn_ChangePDOID.Location = New System.Drawing.Point(409, 62)
        Me.Btn_ChangePDOID.Name = "Btn_ChangePDOID"
        Me.Btn_ChangePDOID.Size = New System.Drawing.Size(104, 23)
        Me.Btn_ChangePDOID.TabIndex = 5
        Me.Btn_ChangePDOID.Text = "Change PDO ID"
        '
        'Btn_SetEntryNo
        '
        Me.Btn_SetEntryNo.Location = New System.Drawing.Point(301, 147)
        Me.Btn_SetEntryNo.Name = "Btn_SetEntryNo"
        Me.Btn_SetEntryNo.Size = New System.Drawing.Size(104, 23)
        Me.Btn_SetEntryNo.TabIndex = 5
        Me.Btn_SetEntryNo.Text = "Set Entry No."
        '
        'Btn_DynamicPDO
        '
        Me.Btn_DynamicPDO.Location = New System.Drawing.Point(301, 62)
        Me.Btn_DynamicPDO.Name = "Btn_DynamicPDO"
        Me.Btn_DynamicPDO.Size = New System.Drawing.Size(104, 23)
        Me.Btn_DynamicPDO.TabIndex = 5
        Me.Btn_DynamicPDO.Text = "Dynamic PDO"
        '
        'Btn_SetTxType
        '
        Me.Btn_SetTxType.Location = New System.Drawing.Point(195, 147)
        Me.Btn_SetTxType.Name = "Btn_SetTxType"
        Me.Btn_SetTxType.Size = New System.Drawing.Size(104, 23)
        Me.Btn_SetTxType.TabIndex = 5
        Me.Btn_SetTxType.Text = "Set Tx Type"
        '
        'Btn_RemovePDO
        '
        Me.Btn_RemovePDO.Location = New System.Drawing.Point(195, 62)
        Me.Btn_RemovePDO.Name = "Btn_RemovePDO"
        Me.Btn_RemovePDO.Size = New System.Drawing.Size(104, 23)
        Me.Btn_RemovePDO.TabIndex = 5
        Me.Btn_RemovePDO.Text = "Remove PDO"
        '
        'List_MapData
        '
        Me.List_MapData.Location = New System.Drawing.Point(3, 40)
        Me.List_MapData.Name = "List_MapData"
        Me.List_MapData.Size = New System.Drawing.Size(188, 130)
        Me.List_MapData.TabIndex = 3
        '
        'Combo_PDOID
        '
        Me.Combo_PDOID.Location = New System.Drawing.Point(106, 11)
        Me.Combo_PDOID.Name = "Combo_PDOID"
        Me.Combo_PDOID.Size = New System.Drawing.Size(85, 23)
        Me.Combo_PDOID.TabIndex = 2
        '
        'Text_EventTimer
        '
        Me.Text_EventTimer.Location = New System.Drawing.Point(409, 118)
        Me.Text_EventTimer.MaxLength = 5
        Me.Text_EventTimer.Name = "Text_EventTimer"
        Me.Text_EventTimer.Size = New System.Drawing.Size(104, 23)
        Me.Text_EventTimer.TabIndex = 0
        '
        'Text_NewID
        '
        Me.Text_NewID.Location = New System.Drawing.Point(409, 33)
        Me.Text_NewID.MaxLength = 3
        Me.Text_NewID.Name = "Text_NewID"
        Me.Text_NewID.Size = New System.Drawing.Size(104, 23)
        Me.Text_NewID.TabIndex = 0
        '
        'Text_PDOEntryNo
        '
        Me.Text_PDOEntryNo.Location = New System.Drawing.Point(302, 118)
        Me.Text_PDOEntryNo.MaxLength = 2
        Me.Text_PDOEntryNo.Name = "Text_PDOEntryNo"
        Me.Text_PDOEntryNo.Size = New System.Drawing.Size(104, 23)
        Me.Text_PDOEntryNo.TabIndex = 0
        '
        'Text_EntryData
        '
        Me.Text_EntryData.Location = New System.Drawing.Point(302, 33)
        Me.Text_EntryData.MaxLength = 8
        Me.Text_EntryData.Name = "Text_EntryData"
        Me.Text_EntryData.Size = New System.Drawing.Size(104, 23)
        Me.Text_EntryData.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(409, 96)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 19)
        Me.Label12.Text = "Event Timer"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(409, 11)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 19)
        Me.Label9.Text = "New ID (h)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Text_TransmitType
        '
        Me.Text_TransmitType.Location = New System.Drawing.Point(195, 118)
        Me.Text_TransmitType.MaxLength = 3
        Me.Text_TransmitType.Name = "Text_TransmitType"
        Me.Text_TransmitType.Size = New System.Drawing.Size(104, 23)
        Me.Text_TransmitType.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(302, 96)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(104, 19)
        Me.Label11.Text = "PDO Entry No."
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Text_Entry
        '
        Me.Text_Entry.Location = New System.Drawing.Point(195, 33)
        Me.Text_Entry.MaxLength = 2
        Me.Text_Entry.Name = "Text_Entry"
        Me.Text_Entry.Size = New System.Drawing.Size(104, 23)
        Me.Text_Entry.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(302, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 19)
        Me.Label8.Text = "Entry Data (h)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(195, 96)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 19)
        Me.Label10.Text = "Transmit Type"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Combo_PDOType
        '
        Me.Combo_PDOType.Items.Add("RxPDO")
        Me.Combo_PDOType.Items.Add("TxPDO")
        Me.Combo_PDOType.Location = New System.Drawing.Point(3, 11)
        Me.Combo_PDOType.Name = "Combo_PDOType"
        Me.Combo_PDOType.Size = New System.Drawing.Size(85, 23)
        Me.Combo_PDOType.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(195, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 19)
        Me.Label7.Text = "Entry"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(521, 265)
        Me.Controls.Add(Me.Pal_PDOParameter)
        Me.Controls.Add(Me.Pal_PDOInstall)
        Me.Controls.Add(Me.Btn_AddNode)
        Me.Controls.Add(Me.Btn_Remove)
        Me.Controls.Add(Me.Btn_Initial)
        Me.Controls.Add(Me.Btn_Shutdown)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Combo_Node)
        Me.Controls.Add(Me.Combo_Baud)
        Me.Controls.Add(Me.Combo_Slot)
        Me.Controls.Add(Me.Label2)
        Me.Name = "Form1"
        Me.Text = "PDO Parameter"
        Me.Pal_PDOInstall.ResumeLayout(False)
        Me.Pal_PDOParameter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Btn_AddNode As System.Windows.Forms.Button
    Friend WithEvents Btn_Remove As System.Windows.Forms.Button
    Friend WithEvents Btn_Initial As System.Windows.Forms.Button
    Friend WithEvents Btn_Shutdown As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Combo_Node As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Baud As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_Slot As System.Windows.Forms.ComboBox
    Friend WithEvents Pal_PDOInstall As System.Windows.Forms.Panel
    Friend WithEvents Text_Install_No As System.Windows.Forms.TextBox
    Friend WithEvents Text_Install_ID As System.Windows.Forms.TextBox
    Friend WithEvents Pal_PDOParameter As System.Windows.Forms.Panel
    Friend WithEvents Combo_Install_Type As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_InstallPDO As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents List_MapData As System.Windows.Forms.ListBox
    Friend WithEvents Combo_PDOID As System.Windows.Forms.ComboBox
    Friend WithEvents Combo_PDOType As System.Windows.Forms.ComboBox
    Friend WithEvents Text_Entry As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Btn_ChangePDOID As System.Windows.Forms.Button
    Friend WithEvents Btn_DynamicPDO As System.Windows.Forms.Button
    Friend WithEvents Btn_RemovePDO As System.Windows.Forms.Button
    Friend WithEvents Text_NewID As System.Windows.Forms.TextBox
    Friend WithEvents Text_EntryData As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Btn_SetEventTime As System.Windows.Forms.Button
    Friend WithEvents Btn_SetEntryNo As System.Windows.Forms.Button
    Friend WithEvents Btn_SetTxType As System.Windows.Forms.Button
    Friend WithEvents Text_EventTimer As System.Windows.Forms.TextBox
    Friend WithEvents Text_PDOEntryNo As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Text_TransmitType As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label

End Class
