' Drives a master device in a slot through the I87123 library from a form: it opens a UART port at
' load, starts the master, adds one node, then lists that node's Rx or Tx PDO IDs and shows the
' mapping of the chosen one. Handlers call the library and, after each successful change, refresh
' the view through GetPDOID, which refills the ID combo and then calls GetPDOMapData. Form fields
' SLOT, NODE, BAUD, PDOTYPE and PDOCOBID carry the current selection between handlers. The PDO
' parameter buttons act on PDOCOBID, which only GetPDOMapData sets. The order is Initial, then
' AddNode, which enables the PDO panels; Remove and Shutdown disable them again.
Imports System.Runtime.InteropServices.Marshal
Imports System.Math
Imports I87123W_Net.I87123W

Public Class Form1

    ''' <summary>
    ''' Refills Combo_PDOID with the node's PDO IDs of the type chosen in Combo_PDOType, then
    ''' reloads the mapping of the selected ID.
    ''' </summary>
    Private Sub GetPDOID()

        Dim i As UShort
        ' A VB upper bound of 10 gives 11 elements, indexes 0 to 10.
        Dim PDOIDs(10) As UShort
        Dim NoOfPDO As Byte

        Combo_PDOID.Items.Clear()
        ' PDOTYPE is a Byte, so any nonzero combo index takes the Tx branch and index 0 takes the
        ' Rx branch.
        If PDOTYPE Then 'True = Tx
            ret = I87123_GetTxPDOID(SLOT, NODE, NoOfPDO, PDOIDs, BlockMode)
        Else
            ret = I87123_GetRxPDOID(SLOT, NODE, NoOfPDO, PDOIDs, BlockMode)
        End If
        If ret = 0 AndAlso NoOfPDO > 0 Then
            ' The count check keeps the loop from running to 0 - 1 when no PDO is reported. Each
            ' ID is shown as three hex digits, so an ID of &H18 appears as "018".
            For i = 0 To NoOfPDO - 1
                Combo_PDOID.Items.Add(PDOIDs(i).ToString("X3"))
            Next
        End If

        ' Moving from the cleared index -1 to 0 raises Combo_PDOID_SelectedIndexChanged, which
        ' loads the mapping. The call after it also runs when the list is empty, so the map list
        ' is cleared and PDOCOBID reset.
        If NoOfPDO Then Combo_PDOID.SelectedIndex = 0

        GetPDOMapData()

    End Sub

    ''' <summary>
    ''' Parses the selected combo text as hex into PDOCOBID and lists its transmission type, event
    ''' timer and mapping entries. PDOCOBID is the ID that every PDO parameter button later sends.
    ''' </summary>
    Private Sub GetPDOMapData()
        Dim NoOfEntry As Byte
        Dim i As UShort
        Dim EvTimer As UShort
        Dim MapData(10) As UInteger
        Dim TxType As Byte
        Dim PDOIndex As UShort
        Dim PDOKind As Byte

        List_MapData.Items.Clear()
        ' Reset first so that an empty ID list leaves PDOCOBID at 0 instead of a stale ID.
        PDOCOBID = 0
        If Combo_PDOID.Items.Count = 0 Then Exit Sub 'No PDO ID is available
        ' The combo text is hex, so "181" becomes Val("&H181") = 385.
        PDOCOBID = Val("&H" + Combo_PDOID.Text)
        ' The lookup takes only the slot and the ID, not the node.
        ret = I87123_GetPDOMapInfo(SLOT, PDOCOBID, PDOIndex, PDOKind, TxType, EvTimer, NoOfEntry, MapData, BlockMode)
        If ret = 0 Then
            List_MapData.Items.Add("Transmission Type: " + TxType.ToString("D"))
            List_MapData.Items.Add("Event Timer: " + EvTimer.ToString("D"))
            List_MapData.Items.Add("Mapping Data: ")
            If NoOfEntry = 0 Then
                List_MapData.Items.Add("None")
            Else
                ' Entries are numbered from 1 for display, and each mapping value is printed as
                ' eight hex digits.
                For i = 0 To NoOfEntry - 1
                    List_MapData.Items.Add("Entry " + (i + 1).ToString("D") + ": " + MapData(i).ToString("X8"))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' BlockMode starts at 1 and is passed unchanged to every library call that takes it.
    ''' </summary>
    Dim SLOT, BAUD, NODE As Byte, BlockMode As Byte = 1
    Dim PORT As IntPtr
    Dim PDOTYPE As Byte
    Dim PDOCOBID As UShort
    ''' <summary>
    ''' Set from the baud index and used only by AddNode.
    ''' </summary>
    Dim DelayTime As UShort
    ''' <summary>
    ''' Holds the last library return code; zero means success, and any other value is reported as
    ''' an error.
    ''' </summary>
    Dim ret As UShort
    Dim errstr As String

    ''' <summary>
    ''' Shuts down the master and closes the port on close, whether or not Initial succeeded.
    ''' </summary>
    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        I87123_ShutdownMaster(SLOT)
        PACNET.UART.Close(PORT)
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Initial default value for the system
        SLOT = 0
        BAUD = 0
        NODE = 1
        PDOCOBID = 0
        PDOTYPE = 0

        Combo_Slot.Enabled = True
        Combo_Baud.Enabled = True
        Combo_Node.Enabled = False
        Combo_Slot.SelectedIndex = 0
        Combo_Baud.SelectedIndex = 0
        Combo_Node.SelectedIndex = 0

        Btn_AddNode.Enabled = False
        Btn_AddNode.Visible = True
        Btn_Remove.Enabled = False

        Pal_PDOInstall.Enabled = False
        Pal_PDOParameter.Enabled = False

        ' The port is opened once and the handle is kept in PORT for InitMaster and for closing.
        PORT = PACNET.UART.Open("")

    End Sub

    Private Sub Combo_Slot_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Slot.SelectedIndexChanged
        SLOT = Combo_Slot.SelectedIndex
    End Sub

    ''' <summary>
    ''' A lower baud index gives a longer delay: index 0 gives 15, index 2 gives 3, and indexes 5 to
    ''' 7 give 0. Any other index leaves the previous DelayTime.
    ''' </summary>
    Private Sub Combo_Baud_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Baud.SelectedIndexChanged
        BAUD = Combo_Baud.SelectedIndex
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
        ' Node numbers start at 1, so combo index 0 selects node 1.
        NODE = Combo_Node.SelectedIndex + 1
    End Sub

    Private Sub Combo_PDOType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_PDOType.SelectedIndexChanged
        PDOTYPE = Combo_PDOType.SelectedIndex 'True = Read Tx Don't need to configure PDO
        GetPDOID()
    End Sub

    Private Sub Combo_PDOID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_PDOID.SelectedIndexChanged
        GetPDOMapData()
    End Sub

    ''' <summary>
    ''' On failure the error code is shown and the controls stay as they are. On success slot and
    ''' baud are locked, because the master now runs with those values.
    ''' </summary>
    Private Sub Btn_Initial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Initial.Click
        ret = I87123_InitMaster(SLOT, PORT, 0, BAUD, BlockMode)
        If ret Then
            errstr = "Initial Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
            Exit Sub
        End If

        Combo_Slot.Enabled = False
        Combo_Baud.Enabled = False
        Combo_Node.Enabled = True

        Btn_Initial.Enabled = False
        Btn_Initial.Visible = False
        Btn_Shutdown.Enabled = True
        Btn_AddNode.Enabled = True
        Btn_AddNode.Visible = True

    End Sub

    Private Sub Btn_Shutdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Shutdown.Click
        ret = I87123_ShutdownMaster(SLOT)
        If ret Then
            errstr = "Shutdown Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
            Exit Sub
        End If

        Combo_Slot.Enabled = True
        Combo_Baud.Enabled = True
        Combo_Node.Enabled = False

        Btn_Initial.Enabled = True
        Btn_Initial.Visible = True
        Btn_Shutdown.Enabled = False

        Btn_AddNode.Enabled = False
        Btn_AddNode.Visible = True
        Btn_Remove.Enabled = False

        Pal_PDOInstall.Enabled = False
        Pal_PDOParameter.Enabled = False

    End Sub

    Private Sub Btn_AddNode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AddNode.Click
        ' On success the node is fixed and the PDO panels are enabled. Resetting Combo_PDOType to
        ' 0 reloads the IDs only if its index actually changes, so GetPDOID is also called
        ' directly afterwards.
        ret = I87123_AddNode(SLOT, NODE, 1, DelayTime, 200, BlockMode)
        If ret Then
            errstr = "AddNode Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
            Exit Sub
        End If
        Btn_AddNode.Enabled = False
        Btn_AddNode.Visible = False
        Btn_Remove.Enabled = True

        Combo_Node.Enabled = False

        Combo_PDOType.SelectedIndex = 0
        Combo_Install_Type.SelectedIndex = 0

        Pal_PDOInstall.Enabled = True
        Pal_PDOParameter.Enabled = True
        GetPDOID()
    End Sub

    Private Sub Btn_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Remove.Click
        ret = I87123_RemoveNode(SLOT, NODE, BlockMode)
        If ret Then
            errstr = "RemoveNode Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
            Exit Sub
        End If
        Btn_Remove.Enabled = False
        Btn_AddNode.Enabled = True
        Btn_AddNode.Visible = True
        Combo_Node.Enabled = True

        Pal_PDOInstall.Enabled = False
        Pal_PDOParameter.Enabled = False
    End Sub

    ''' <summary>
    ''' Accepts only digits and backspace (character code 8); any other typed key is dropped by
    ''' setting Handled.
    ''' </summary>
    Private Sub Check_Is_Dec(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text_EventTimer.KeyPress, Text_TransmitType.KeyPress, Text_PDOEntryNo.KeyPress, Text_Entry.KeyPress, Text_Install_No.KeyPress
        If Not (("1234567890".IndexOf(e.KeyChar) <> -1) Or (Convert.ToInt16(e.KeyChar) = 8)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Check_Is_Hex(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Text_NewID.KeyPress, Text_Install_ID.KeyPress, Text_EntryData.KeyPress
        ' Same filter as Check_Is_Dec, but it also accepts hex letters in either case.
        If Not (("1234567890ABEDCFabcdef".IndexOf(e.KeyChar) <> -1) Or (Convert.ToInt16(e.KeyChar) = 8)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub Btn_InstallPDO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_InstallPDO.Click
        Dim PDOID As UShort
        Dim PDONo As UShort
        Dim InstallType As Byte

        ' An empty box is written back as "0" so that the field and the value sent to the library
        ' agree.
        If Text_Install_ID.Text = "" Then
            Text_Install_ID.Text = "0"
        End If
        ' The PDO ID is read as hex, and the PDO number is read as decimal.
        PDOID = Val("&H" + Text_Install_ID.Text)

        If Text_Install_No.Text = "" Then
            Text_Install_No.Text = "0"
        End If
        PDONo = Val(Text_Install_No.Text)

        InstallType = Combo_Install_Type.SelectedIndex
        ret = I87123_InstallPDO(SLOT, NODE, PDOID, InstallType, PDONo, BlockMode)

        If ret Then
            ' Str puts a leading space before a non-negative number, unlike the ToString("D") used
            ' elsewhere.
            errstr = "InstallPDO Error, = " + Str(ret)
            MessageBox.Show(errstr)
            Exit Sub
        End If

        ' Compares the install type index with the type index currently listed and reloads the IDs
        ' only when they match.
        If PDOTYPE = InstallType Then
            GetPDOID()
        End If

    End Sub

    Private Sub Btn_RemovePDO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_RemovePDO.Click
        Dim PDOMapEntry As Byte

        If Text_Entry.Text = "" Then
            Text_Entry.Text = "0"
        End If
        PDOMapEntry = Val(Text_Entry.Text)

        ' Removes from the PDO selected in Combo_PDOID; the entry number decides what the refresh
        ' below covers.
        ret = I87123_RemovePDO(SLOT, NODE, PDOCOBID, PDOMapEntry, BlockMode)
        If ret Then
            errstr = "RemovePDO Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
            Exit Sub
        End If

        If PDOMapEntry Then 'update Map Information only
            GetPDOMapData()
        Else            'Delete PDO, so update PDO setting
            GetPDOID()
        End If

    End Sub

    Private Sub Btn_DynamicPDO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DynamicPDO.Click
        Dim PDOMapEntry As Byte
        Dim PDOMapData As UInteger

        If Text_Entry.Text = "" Then
            Text_Entry.Text = "0"
        End If
        PDOMapEntry = Val(Text_Entry.Text)

        If Text_EntryData.Text = "" Then
            Text_EntryData.Text = "0"
        End If
        ' Val of a hex string with the top bit set can come back negative. The mask keeps the low
        ' 32 bits so the value fits a UInteger; for example, -1 becomes &HFFFFFFFF.
        PDOMapData = Val("&H" + Text_EntryData.Text) And &HFFFFFFFFL
        ret = I87123_DynamicPDO(SLOT, NODE, PDOCOBID, PDOTYPE, PDOMapEntry, PDOMapData, BlockMode)
        If ret Then
            errstr = "DynamicPDO Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
        Else
            GetPDOMapData()
        End If

    End Sub

    Private Sub Btn_ChangePDOID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ChangePDOID.Click
        Dim SendPDOID As UShort

        If Text_NewID.Text = "" Then
            Text_NewID.Text = "0"
        End If

        SendPDOID = Val("&H" + Text_NewID.Text)

        ' Changing the ID changes the list of IDs, so GetPDOID is used for the refresh instead of
        ' GetPDOMapData.
        ret = I87123_ChangePDOID(SLOT, PDOCOBID, SendPDOID, BlockMode)
        If ret Then
            errstr = "ChangePDOID Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
        Else
            GetPDOID()
        End If
    End Sub

    Private Sub Btn_SetTxType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetTxType.Click
        Dim TxType As Byte

        If Text_TransmitType.Text = "" Then
            Text_TransmitType.Text = "0"
        End If
        ' The transmission type is read as decimal and sent for the PDO currently in PDOCOBID.
        TxType = Val(Text_TransmitType.Text)
        ret = I87123_PDOTxType(SLOT, PDOCOBID, TxType, BlockMode)
        If ret Then
            errstr = "PDOTxType Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
        Else
            GetPDOMapData()
        End If
    End Sub

    Private Sub Btn_SetEntryNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetEntryNo.Click
        Dim UseEntry As Byte

        If Text_PDOEntryNo.Text = "" Then
            Text_PDOEntryNo.Text = "0"
        End If

        ' The entry count is sent for PDOCOBID, and the map list is reloaded so the shown entries
        ' match the new count.
        UseEntry = Val(Text_PDOEntryNo.Text)
        ret = I87123_PDOUseEntry(SLOT, PDOCOBID, UseEntry, BlockMode)
        If ret Then
            errstr = "PDOUseEntr Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
        Else
            GetPDOMapData()
        End If
    End Sub

    Private Sub Btn_SetEventTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SetEventTime.Click
        Dim EvTimer As UShort

        If Text_EventTimer.Text = "" Then
            Text_EventTimer.Text = "0"
        End If

        ' The timer is read as decimal into a UShort and sent for PDOCOBID. The refreshed map list
        ' then shows the value the device reports.
        EvTimer = Val(Text_EventTimer.Text)
        ret = I87123_PDOEventTimer(SLOT, PDOCOBID, EvTimer, BlockMode)
        If ret Then
            errstr = "PDOEventTimer Error, = " + ret.ToString("D")
            MessageBox.Show(errstr)
        Else
            GetPDOMapData()
        End If
    End Sub
End Class
