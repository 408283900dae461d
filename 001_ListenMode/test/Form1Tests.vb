' Form1 as a user drives it, with the stand-in master behind it and a bus file that the test writes.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test gets its own form and
    ''' bus file, and Dispose serves as teardown.
    ''' </summary>
    Private ReadOnly Form As New Listen_Mode.Form1
    ''' <summary>
    ''' GetTempFileName creates the file empty, so until a test writes frames, nothing is heard on
    ''' any COB-ID.
    ''' </summary>
    Private ReadOnly Bus As String = IO.Path.GetTempFileName()

    Public Sub New()
        ' Heard reads this variable again at each call. The variable is shared by the whole
        ' process, so tests must not run side by side.
        Environment.SetEnvironmentVariable("I87123W_BUS", Bus)
        Form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The masters live in a Shared array, so a slot left started would make the next test's
        ' Initial fail. The last test checks that closing the form frees the slot.
        Form.Close()
        IO.File.Delete(Bus)
    End Sub

    Private Function Listed() As String()
        Return Form.List_EntryData.Items.Cast(Of String)().ToArray()
    End Function

    Private Sub AddNode(ByVal Node As Integer)
        Form.Btn_Initial.PerformClick()
        ' Index 0 is node 1, so AddNode(5) selects index 4.
        Form.Combo_Node.SelectedIndex = Node - 1
        Assert.Null(Answer(AddressOf Form.Btn_AddNode.PerformClick))
    End Sub

    ' A tick of the 500 ms refresh: the list is cleared, then filled again.
    Private Sub NextRefresh()
        ' Only a tick's clearing removes this empty marker. The wait fails after 5 seconds if the
        ' timer is stopped or if the refill itself lists an empty string.
        Form.List_EntryData.Items.Add("")
        Assert.True(WaitFor(Function() Not Form.List_EntryData.Items.Contains("")))
    End Sub

    <Fact>
    Sub StartsWithSlotAndBaudFreeAndTheNodesLocked()
        Assert.True(Form.Combo_Slot.Enabled And Form.Combo_Baud.Enabled And Form.Btn_Initial.Enabled)
        Assert.False(Form.Combo_Node.Enabled Or Form.Btn_Shutdown.Enabled Or Form.Btn_AddNode.Enabled Or Form.Btn_LoadEDS.Enabled Or Form.Btn_Remove.Enabled)
    End Sub

    <Fact>
    Sub InitialStartsTheMasterOnTheChosenSlotAndTheRefresh()
        Form.Combo_Slot.SelectedIndex = 3
        Form.Btn_Initial.PerformClick()

        Assert.False(Form.Combo_Slot.Enabled Or Form.Combo_Baud.Enabled Or Form.Btn_Initial.Visible)
        Assert.True(Form.Combo_Node.Enabled And Form.Btn_Shutdown.Enabled And Form.Btn_AddNode.Enabled And Form.Btn_LoadEDS.Enabled And Form.Timer1.Enabled)
        ' Port 1 passes the port check, so a nonzero code here means slot 3 is already started,
        ' which proves Initial used the chosen slot.
        Assert.NotEqual(0, I87123W_Net.I87123W.I87123_InitMaster(3, New IntPtr(1), 0, 0, 1))
    End Sub

    <Fact>
    Sub AddNodeInstallsItsEmcyAndEightPdosAndListsWhatTheBusGives()
        ' These are frames for node 5: 85 is its EMCY, 205 its first RxPDO with eight bytes, and
        ' 185 its first TxPDO with one byte. Nothing is heard on 705, so no NMT line is listed.
        IO.File.WriteAllLines(Bus, {"85 10 20", "205 01 02 03 04 05 06 07 08", "185 AA"})
        AddNode(5)

        Assert.False(Form.Btn_AddNode.Visible Or Form.Btn_LoadEDS.Visible)
        Assert.True(Form.Btn_Remove.Enabled)
        NextRefresh()
        ' Bytes that were not heard show as 00. The PDOs are 200h to 500h plus the node for Rx,
        ' and 180h to 480h plus the node for Tx.
        Assert.Equal({"EMCY 85 : 10 20 00 00 00 00 00 00 ",
                      "RxPDO 205 : 01 02 03 04 05 06 07 08 ", "RxPDO 305 : 00 00 00 00 00 00 00 00 ",
                      "RxPDO 405 : 00 00 00 00 00 00 00 00 ", "RxPDO 505 : 00 00 00 00 00 00 00 00 ",
                      "TxPDO 185 : AA 00 00 00 00 00 00 00 ", "TxPDO 285 : 00 00 00 00 00 00 00 00 ",
                      "TxPDO 385 : 00 00 00 00 00 00 00 00 ", "TxPDO 485 : 00 00 00 00 00 00 00 00 "}, Listed())
    End Sub

    Private Function WriteEds(ByVal ParamArray Lines As String()) As String
        Dim eds = IO.Path.Combine(IO.Path.GetTempPath(), "ListenModeTest.eds")
        IO.File.WriteAllLines(eds, Lines)
        Return eds
    End Function

    <Fact>
    Sub LoadEdsAddsTheNodeWithThePdosThatTheFileDefines()
        ' For node 7, 1400sub1 gives 200h+7 = 207 with one mapping entry. 1401sub1 has bit 31 set,
        ' so that PDO is skipped. 1800sub1 gives 180h+7 = 187.
        Dim eds = WriteEds("[1400sub1]", "DefaultValue=$NODEID+0x200", "[1600sub0]", "DefaultValue=1", "[1600sub1]", "DefaultValue=0x62000108",
                           "[1401sub1]", "DefaultValue=0x80000300", "[1800sub1]", "DefaultValue=$NODEID+0x180")
        IO.File.WriteAllLines(Bus, {"187 0F"})
        Form.Btn_Initial.PerformClick()
        Form.Combo_Node.SelectedIndex = 6

        Assert.Null(Answer(AddressOf Form.Btn_LoadEDS.PerformClick, eds))
        Assert.False(Form.Btn_AddNode.Visible Or Form.Btn_LoadEDS.Visible)
        ' Moving away and back makes the form read node 7 again after the load.
        Form.Combo_Node.SelectedIndex = 0
        Form.Combo_Node.SelectedIndex = 6
        Assert.True(Form.Btn_Remove.Enabled)
        ' There is no EMCY line, since loading an EDS sets no EMCY COB-ID, and no NMT line, since
        ' nothing is heard on 707.
        Assert.Equal({"RxPDO 207 : 00 00 00 00 00 00 00 00 ", "TxPDO 187 : 0F 00 00 00 00 00 00 00 "}, Listed())
    End Sub

    <Fact>
    Sub AnEdsFileThatCannotBeReadIsReportedAndAddsNothing()
        ' "none" is not a number, so reading the value throws and the load fails before the node
        ' is added.
        Dim eds = WriteEds("[1400sub1]", "DefaultValue=none")
        Form.Btn_Initial.PerformClick()

        Assert.StartsWith("EDS File Load Error = ", Answer(AddressOf Form.Btn_LoadEDS.PerformClick, eds))
        Assert.True(Form.Btn_AddNode.Visible And Form.Btn_LoadEDS.Enabled)
        Assert.False(Form.Btn_Remove.Enabled)
    End Sub

    <Fact>
    Sub TheListFollowsTheSelectedNodeAndTheBusAtEachRefresh()
        IO.File.WriteAllLines(Bus, {"705 05"})
        AddNode(5)
        NextRefresh()
        Assert.Equal({"NMT State: Operation mode", "EMCY 85 : 00 00 00 00 00 00 00 00 "}, Listed().Take(2))

        ' Heard keeps the last frame on each COB-ID, so these appended lines replace the earlier
        ' ones.
        IO.File.AppendAllLines(Bus, {"705 7F", "85 01"})
        NextRefresh()
        Assert.Equal({"NMT State: Pre-operation mode", "EMCY 85 : 01 00 00 00 00 00 00 00 "}, Listed().Take(2))

        ' Index 5 is node 6, which was never added.
        Form.Combo_Node.SelectedIndex = 5
        Assert.Empty(Listed())
        NextRefresh()
        Assert.Empty(Listed())
        Form.Combo_Node.SelectedIndex = 4
        ' The 10 lines are the NMT line, the EMCY line and eight PDOs for node 5.
        Assert.Equal(10, Listed().Length)
    End Sub

    <Fact>
    Sub RemoveNodeForgetsTheNodeAndShowsAddNodeAgain()
        AddNode(5)
        Form.Btn_Remove.PerformClick()

        Assert.True(Form.Btn_AddNode.Visible And Form.Btn_AddNode.Enabled And Form.Btn_LoadEDS.Visible And Form.Btn_LoadEDS.Enabled)
        Assert.False(Form.Btn_Remove.Enabled)
        Assert.Empty(Listed())
        Form.Combo_Node.SelectedIndex = 0
        Form.Combo_Node.SelectedIndex = 4
        Assert.True(Form.Btn_AddNode.Visible)
        ' No message appears, so Remove also dropped the node from the master.
        Assert.Null(Answer(AddressOf Form.Btn_AddNode.PerformClick))
    End Sub

    <Fact>
    Sub ShutdownAndClosingStopTheMasterAndForgetEveryNode()
        AddNode(5)
        Form.Combo_Baud.SelectedIndex = 3
        Form.Btn_Shutdown.PerformClick()

        Assert.True(Form.Combo_Slot.Enabled And Form.Combo_Baud.Enabled And Form.Btn_Initial.Visible And Form.Btn_Initial.Enabled)
        Assert.False(Form.Combo_Node.Enabled Or Form.Btn_Shutdown.Enabled Or Form.Btn_AddNode.Enabled Or Form.Btn_Remove.Enabled Or Form.Timer1.Enabled)
        Assert.Equal(0, Form.Combo_Baud.SelectedIndex)
        Assert.Empty(Listed())

        Form.Btn_Initial.PerformClick()
        Form.Combo_Node.SelectedIndex = 0
        Form.Combo_Node.SelectedIndex = 4
        Assert.True(Form.Btn_AddNode.Visible)
        ' Initial and AddNode succeed again, so Shutdown stopped the slot and forgot the node.
        Assert.Null(Answer(AddressOf Form.Btn_AddNode.PerformClick))

        Form.Close()
        Using other As New Listen_Mode.Form1
            other.Show()
            ' A fresh form can start the master only if closing the first form shut it down.
            Assert.Null(Answer(AddressOf other.Btn_Initial.PerformClick))
            other.Close()
        End Using
    End Sub
End Class
