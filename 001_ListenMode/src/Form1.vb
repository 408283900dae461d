' Drives a master through the I87123 library from a Windows form. The user picks a slot and a baud
' index, then initializes the master over the serial port that Load opened. Nodes are then added
' either with a fixed PDO layout or from an EDS file. While the master is running, a timer
' rebuilds a list with the selected node's NMT state, its last EMCY and its last PDO data. SLOT,
' BAUD, NODE, DelayTime and BlockMode are set from the form and passed into the library calls.
' ISADD records which node numbers were added, and that record decides which buttons are shown.
Option Strict Off
Option Explicit On
Imports WinPacNet.WinPAC
Imports I87123W_Net.I87123W
Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' SLOT and BAUD hold combo indices exactly as selected and go to InitMaster unchanged.
    ''' </summary>
    Dim SLOT As Byte
    Dim BAUD As Byte
    ''' <summary>
    ''' NODE is the node combo index plus one, so the first entry is node 1.
    ''' </summary>
    Dim NODE As Byte
    ''' <summary>
    ''' Indexed by node number with 129 entries (0 to 128). A value of 1 means Add Node or Load EDS
    ''' succeeded for that node, and 0 means it was not added or was removed.
    ''' </summary>
    Dim ISADD(128) As Byte
    ''' <summary>
    ''' Nothing assigns BlockMode again, so every library call receives 1 as its last argument.
    ''' </summary>
    Dim BlockMode As Byte = 1
    Dim PORT As System.IntPtr
    ''' <summary>
    ''' Derived from the baud index in Combo_Baud_SelectedIndexChanged and used only by AddNode and
    ''' EDS_Load.
    ''' </summary>
    Dim DelayTime As UInt16
    ''' <summary>
    ''' Shared result of the latest library call. The handlers treat any nonzero value as an error
    ''' and leave the form state unchanged.
    ''' </summary>
    Dim ret As UInt16
    Dim errstr As String

    ''' <summary>
    ''' Shuts down the master on the current slot before closing the port from Load. Return values
    ''' are ignored, and this runs even if Initial never succeeded.
    ''' </summary>
    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        I87123_ShutdownMaster(SLOT)
        uart_Close(PORT)
    End Sub
    ''' <summary>
    ''' Puts the form into its pre-initialization state: only the slot and baud combos and Initial
    ''' are usable, every node flag is 0, and the serial port is opened.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Int16
        SLOT = 0
        BAUD = 0
        NODE = 1

        Combo_Slot.Enabled = True
        Combo_Baud.Enabled = True
        Combo_Node.Enabled = False

        ' Setting SelectedIndex raises the change handlers when the index actually changes, which
        ' refreshes SLOT, BAUD and DelayTime from the combos (index 0 gives a DelayTime of 15).
        Combo_Slot.SelectedIndex = 0
        Combo_Baud.SelectedIndex = 0
        Combo_Node.SelectedIndex = 0

        Btn_Initial.Enabled = True
        Btn_Shutdown.Enabled = False
        Btn_AddNode.Enabled = False
        Btn_LoadEDS.Enabled = False
        Btn_Remove.Enabled = False

        List_EntryData.Items.Clear()

        For i = 0 To 128
            ISADD(i) = 0
        Next


        ' The port is opened once and reused by InitMaster. The settings are 115200 baud, no
        ' parity, 8 data bits and 1 stop bit.
        PORT = uart_Open("COM0:,115200,N,8,1")
    End Sub

    Private Sub Combo_Slot_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Slot.SelectedIndexChanged
        SLOT = Combo_Slot.SelectedIndex
    End Sub

    Private Sub Combo_Baud_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Baud.SelectedIndexChanged
        BAUD = Combo_Baud.SelectedIndex
        ' Example: index 2 gives 3, and indices 5 to 7 give 0. An index outside 0 to 7 leaves the
        ' previous DelayTime in place.
        Select Case BAUD
            Case 0
                DelayTime = 15
            Case 1
                DelayTime = 7
            Case 2
                DelayTime = 3
            Case 3, 4
                DelayTime = 1
            Case 5, 6, 7
                DelayTime = 0
        End Select
    End Sub

    Private Sub Combo_Node_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Node.SelectedIndexChanged
        NODE = Combo_Node.SelectedIndex + 1

        ' An added node shows Remove and gets an immediate list refresh. A node that is not added
        ' shows Add Node and Load EDS and gets an empty list.
        If ISADD(NODE) = 1 Then
            Btn_AddNode.Enabled = False
            Btn_AddNode.Visible = False
            Btn_LoadEDS.Enabled = False
            Btn_LoadEDS.Visible = False
            Btn_Remove.Enabled = True
            UpdateList()
        ElseIf ISADD(NODE) = 0 Then
            Btn_AddNode.Enabled = True
            Btn_AddNode.Visible = True
            Btn_LoadEDS.Enabled = True
            Btn_LoadEDS.Visible = True
            Btn_Remove.Enabled = False
            List_EntryData.Items.Clear()
        End If
    End Sub
    Private Sub Btn_Initial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Initial.Click
        ' The port, 0 and the baud index are passed in. A zero return means success.
        ret = I87123_InitMaster(SLOT, PORT, 0, BAUD, BlockMode)

        If ret Then
            errstr = "Initial Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
        Else
            ' Slot and baud are locked so they stay equal to the values the master was started
            ' with. Node selection opens, and the timer starts the periodic refresh.
            Combo_Slot.Enabled = False
            Combo_Baud.Enabled = False
            Combo_Node.Enabled = True
            Btn_Initial.Enabled = False
            Btn_Initial.Visible = False
            Btn_Shutdown.Enabled = True
            Btn_AddNode.Enabled = True
            Btn_AddNode.Visible = True
            Btn_LoadEDS.Enabled = True
            Btn_LoadEDS.Visible = True

            'Set Master to Listen Mode------------------------------
            I87123_SetMasterMode(SLOT, 1, BlockMode)
            '-------------------------------------------------------

            Timer1.Enabled = True
        End If
    End Sub

    Private Sub Btn_Shutdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Shutdown.Click
        Dim i As Int16
        ' On success the form returns to its Load layout.
        ret = I87123_ShutdownMaster(SLOT)

        If ret Then
            errstr = "Shutdown Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
        Else
            Combo_Slot.Enabled = True
            Combo_Baud.Enabled = True
            Combo_Node.Enabled = False
            ' Resetting the baud combo through its handler sets BAUD back to 0 and DelayTime to 15
            ' when the index changes.
            Combo_Baud.SelectedIndex = 0
            Btn_Initial.Enabled = True
            Btn_Initial.Visible = True
            Btn_Shutdown.Enabled = False
            Btn_AddNode.Enabled = False
            Btn_AddNode.Visible = True
            Btn_LoadEDS.Enabled = False
            Btn_LoadEDS.Visible = True
            Btn_Remove.Enabled = False

            ' Clears every node flag and stops the timer, so no refresh runs while the master is
            ' down.
            For i = 0 To 128
                ISADD(i) = 0
            Next
            List_EntryData.Items.Clear()

            Timer1.Enabled = False
        End If
    End Sub

    Private Sub Btn_AddNode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AddNode.Click

        Dim x, idx, i As UInt16
        Dim NumMap As Byte
        Dim MapData(8) As UInt32

        ' The node is added with DelayTime and 200. Only on a zero return is it marked in ISADD
        ' and given EMCY and PDO entries.
        ret = I87123_AddNode(SLOT, NODE, &H2, DelayTime, 200, BlockMode)

        If ret Then
            errstr = "AddNode Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
        Else
            ISADD(NODE) = 1
            Btn_AddNode.Enabled = False
            Btn_AddNode.Visible = False
            Btn_LoadEDS.Enabled = False
            Btn_LoadEDS.Visible = False
            Btn_Remove.Enabled = True

            'Set EMCY************************************************
            I87123_SetEMCY_List(SLOT, NODE, &H80 + NODE, BlockMode)
            '*******************************************************

            'Install RxPDO******************************************
            For x = 0 To 3
                ' Receive entries use &H200 plus the node plus &H100 per entry. For node 1, x = 0
                ' gives &H201 and x = 3 gives &H501.
                idx = &H200 + NODE + &H100 * x

                ' The first entry maps 8 values and the other three map 4 each, so only
                ' MapData(0..7) is ever filled.
                If x = 0 Then
                    NumMap = 8
                Else
                    NumMap = 4
                End If

                For i = 0 To NumMap - 1
                    If x = 0 Then
                        ' Each step adds &H100, e.g. i = 3 gives &H62000408.
                        MapData(i) = &H62000108 + &H100 * i
                    Else
                        ' The count continues across entries: x = 2 and i = 1 give &H100 * 5,
                        ' which yields &H64110610.
                        MapData(i) = &H64110110 + &H100 * (i + (x - 1) * NumMap)
                    End If
                Next

                ' The 0 here and the 1 in the transmit call select the list. The value x + 1
                ' numbers the entries 1 to 4, and NumMap says how many MapData values are used.
                I87123_InstallPDO_List(SLOT, NODE, idx, 0, x + 1, &HFF, 0, NumMap, MapData, BlockMode)
            Next
            '*******************************************************

            'Install TxPDO*******************************************
            For x = 0 To 3
                ' Transmit entries start at &H180 plus the node. For node 1, x = 1 gives &H281.
                idx = &H180 + NODE + &H100 * x

                If x = 0 Then
                    NumMap = 8
                Else
                    NumMap = 4
                End If

                For i = 0 To NumMap - 1
                    If x = 0 Then
                        MapData(i) = &H60000108 + &H100 * i
                    Else
                        ' For example, x = 3 and i = 3 give 3 + 2 * 4 = 11, which yields
                        ' &H64010C10.
                        MapData(i) = &H64010110 + &H100 * (i + (x - 1) * NumMap)
                    End If
                Next

                I87123_InstallPDO_List(SLOT, NODE, idx, 1, x + 1, &HFF, 0, NumMap, MapData, BlockMode)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Cancelling the dialog changes nothing. A successful load marks the node exactly as Add Node
    ''' does but installs no EMCY or PDO entries here.
    ''' </summary>
    Private Sub Btn_LoadEDS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LoadEDS.Click
        Dim openFiledlg As New System.Windows.Forms.OpenFileDialog()

        openFiledlg.Filter = "EDS files (*.eds)|*.eds"
        openFiledlg.FilterIndex = 1

        If openFiledlg.ShowDialog() = DialogResult.OK Then
            ret = I87123_EDS_Load(SLOT, NODE, openFiledlg.FileName, DelayTime, 200, BlockMode)
            If ret Then
                MessageBox.Show("EDS File Load Error = " + ret.ToString("D"))
            Else
                ISADD(NODE) = 1
                Btn_AddNode.Enabled = False
                Btn_AddNode.Visible = False
                Btn_LoadEDS.Enabled = False
                Btn_LoadEDS.Visible = False
                Btn_Remove.Enabled = True
            End If
        End If
    End Sub
    Private Sub Btn_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Remove.Click
        ' On success the flag is cleared and the add buttons return. On failure the node stays
        ' marked.
        ret = I87123_RemoveNode(SLOT, NODE, BlockMode)

        If ret Then
            errstr = "RemoveNode Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
        Else
            ISADD(NODE) = 0
            Btn_AddNode.Enabled = True
            Btn_AddNode.Visible = True
            Btn_LoadEDS.Enabled = True
            Btn_LoadEDS.Visible = True
            Btn_Remove.Enabled = False
            List_EntryData.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list for the current NODE. Each section appears only if its ID or state query
    ''' returns 0, and data lines also accept a return of 15.
    ''' </summary>
    Private Sub UpdateList()
        'Variable Definition
        Dim ListString As String
        Dim i, cnt As UInt16
        ' This holds up to 11 PDO COB-IDs for the RxPDO and TxPDO lists.
        Dim cobID(10) As UInt16
        Dim emcyID As UInt16
        Dim nmtState, rpdoCount, tpdoCount As Byte
        Dim ValidNo, State As Byte

        List_EntryData.Items.Clear()

        ret = I87123_NMTGetState(SLOT, NODE, nmtState, BlockMode)

        If ret = 0 Then
            ListString = "NMT State:"
            ' Any other state value leaves the line as "NMT State:" with no text after it.
            Select Case nmtState
                Case 4
                    ListString = ListString + " Stop mode"
                Case 5
                    ListString = ListString + " Operation mode"
                Case &H7F
                    ListString = ListString + " Pre-operation mode"
            End Select
            List_EntryData.Items.Add(ListString)

        End If

        ret = I87123_GetEMCYID(SLOT, NODE, emcyID, BlockMode)

        If ret = 0 Then
            ' An EMCY ID of zero skips the read, so no EMCY line is shown.
            If emcyID Then
                Dim Data(8) As Byte
                'Read EMCY
                ret = I87123_ReadLastEMCY(SLOT, NODE, ValidNo, Data, BlockMode)

                If ret = 0 Or ret = 15 Then
                    ' Prints the hex ID and eight two-digit hex bytes, e.g. "EMCY 85 : 00 11 ...
                    ' ".
                    ListString = "EMCY " + emcyID.ToString("X") + " : "

                    For i = 0 To 7
                        ListString = ListString + Data(i).ToString("X2") + " "
                    Next

                    List_EntryData.Items.Add(ListString)
                End If

            End If

        End If

        ' The library fills cobID with rpdoCount IDs. Every later call overwrites ret.
        ret = I87123_GetRxPDOID(SLOT, NODE, rpdoCount, cobID, BlockMode)

        If ret = 0 Then
            Dim Data(8) As Byte
            'Show the last data of each RxPDO -------------------
            For i = 0 To rpdoCount - 1
                'Init Data
                For cnt = 0 To 7
                    ' Zeroing each pass keeps a previous PDO's bytes from showing if the read
                    ' leaves Data unwritten.
                    Data(cnt) = 0
                Next

                'Read the last data of each RxPDO
                ret = I87123_GetPDOLastData(SLOT, cobID(i), State, ValidNo, Data, BlockMode)

                If ret = 0 Or ret = 15 Then
                    ListString = "RxPDO " + cobID(i).ToString("X") + " : "

                    For cnt = 0 To 7
                        ListString = ListString + Data(cnt).ToString("X2") + " "
                    Next

                    List_EntryData.Items.Add(ListString)
                End If
            Next
            '----------------------------------------------------
        End If

        ' The same cobID buffer receives the transmit IDs, replacing the receive IDs already
        ' printed.
        ret = I87123_GetTxPDOID(SLOT, NODE, tpdoCount, cobID, BlockMode)

        If ret = 0 Then
            Dim Data(8) As Byte
            'Show the last data of each TxPDO -------------------
            For i = 0 To tpdoCount - 1
                'Init Data
                For cnt = 0 To 7
                    Data(cnt) = 0
                Next

                'Read the last data of each TxPDO
                ret = I87123_GetPDOLastData(SLOT, cobID(i), State, ValidNo, Data, BlockMode)
                If ret = 0 Or ret = 15 Then
                    ListString = "TxPDO " + cobID(i).ToString("X") + " : "

                    For cnt = 0 To 7
                        ListString = ListString + Data(cnt).ToString("X2") + " "
                    Next

                    List_EntryData.Items.Add(ListString)
                End If
            Next
            '----------------------------------------------------
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Runs only between a successful Initial and Shutdown, because only those handlers toggle
        ' Timer1.
        UpdateList()
    End Sub

End Class
