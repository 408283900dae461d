' Form1 as a user drives it, with the stand-in master behind it.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance per test, so each test starts from a fresh form, and Dispose
    ''' closes it.
    ''' </summary>
    Private ReadOnly Form As New PDO_Parameter.Form1

    Public Sub New()
        Form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Close()
    End Sub

    ''' <summary>
    ''' Shown turns each item into text through ToString, so it works on combo and list items
    ''' whatever their type.
    ''' </summary>
    Private Shared Function Shown(ByVal Items As IEnumerable) As String()
        Return Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()
    End Function

    ''' <summary>
    ''' AddNode adds whichever node the combo shows by default, and asserts that no message box came
    ''' up.
    ''' </summary>
    Private Sub AddNode()
        Form.Btn_Initial.PerformClick()
        Assert.Null(Answer(AddressOf Form.Btn_AddNode.PerformClick))
    End Sub

    ''' <summary>
    ''' Install returns the text of the message box the click raised, or Nothing when there was
    ''' none. Kind 0 is RxPDO and 1 is TxPDO, as the type switch in TheIdListFollows shows.
    ''' </summary>
    Private Function Install(ByVal Id As String, ByVal Number As String, ByVal Kind As Integer) As String
        Form.Text_Install_ID.Text = Id
        Form.Text_Install_No.Text = Number
        Form.Combo_Install_Type.SelectedIndex = Kind
        Return Answer(AddressOf Form.Btn_InstallPDO.PerformClick)
    End Function

    ' The node with RxPDOs 201 and 301, 201 chosen.
    Private Sub AddNodeWithTwoRxPdos()
        AddNode()
        Install("201", "1", 0)
        Install("301", "2", 0)
    End Sub

    Private Function Click(ByVal Box As TextBox, ByVal Text As String, ByVal Button As Button) As String
        Box.Text = Text
        Return Answer(AddressOf Button.PerformClick)
    End Function

    <Fact>
    Sub ThePanelsStayLockedUntilANodeIsAddedAndAgainAfterShutdown()
        Assert.False(Form.Pal_PDOInstall.Enabled Or Form.Pal_PDOParameter.Enabled Or Form.Combo_Node.Enabled Or Form.Btn_AddNode.Enabled)
        Form.Btn_Initial.PerformClick()
        Assert.False(Form.Combo_Slot.Enabled Or Form.Combo_Baud.Enabled Or Form.Btn_Initial.Visible Or Form.Pal_PDOInstall.Enabled Or Form.Pal_PDOParameter.Enabled)
        Assert.True(Form.Combo_Node.Enabled And Form.Btn_Shutdown.Enabled And Form.Btn_AddNode.Enabled)

        ' This click is made without Answer, so it must open no window.
        Form.Btn_AddNode.PerformClick()
        Assert.Null(Answer(AddressOf Form.Btn_Shutdown.PerformClick))
        Assert.True(Form.Combo_Slot.Enabled And Form.Combo_Baud.Enabled And Form.Btn_Initial.Visible And Form.Btn_AddNode.Visible)
        Assert.False(Form.Pal_PDOInstall.Enabled Or Form.Pal_PDOParameter.Enabled Or Form.Combo_Node.Enabled Or Form.Btn_Shutdown.Enabled Or Form.Btn_Remove.Enabled)
        ' Initial and AddNode must work again after Shutdown.
        AddNode()

        Form.Close()
        Using other As New PDO_Parameter.Form1
            other.Show()
            ' A new form can start the master only if Close shut down the first form's slot.
            Assert.Null(Answer(AddressOf other.Btn_Initial.PerformClick))
            other.Close()
        End Using
    End Sub

    <Fact>
    Sub AddNodeUnlocksThePanelsAndRemoveNodeForgetsTheNode()
        AddNode()
        ' Once a node is added, the node combo locks, so only one node is worked on at a time.
        Assert.False(Form.Btn_AddNode.Visible Or Form.Combo_Node.Enabled)
        Assert.True(Form.Btn_Remove.Enabled And Form.Pal_PDOInstall.Enabled And Form.Pal_PDOParameter.Enabled)
        Assert.Null(Install("201", "1", 0))

        Assert.Null(Answer(AddressOf Form.Btn_Remove.PerformClick))
        Assert.True(Form.Btn_AddNode.Visible And Form.Btn_AddNode.Enabled And Form.Combo_Node.Enabled)
        Assert.False(Form.Btn_Remove.Enabled Or Form.Pal_PDOInstall.Enabled Or Form.Pal_PDOParameter.Enabled)
        Form.Btn_AddNode.PerformClick()
        ' After the node is added again, no PDO ID is listed, so removing the node also dropped
        ' its PDOs.
        Assert.Empty(Form.Combo_PDOID.Items)
    End Sub

    <Fact>
    Sub InstallPdoListsTheIdWhenItsTypeIsShown()
        AddNode()
        Assert.Null(Install("201", "1", 0))
        Assert.Equal({"201"}, Shown(Form.Combo_PDOID.Items))
        ' A freshly installed PDO shows TxType 255, event timer 0 and, with no mapping entries,
        ' "None".
        Assert.Equal({"Transmission Type: 255", "Event Timer: 0", "Mapping Data: ", "None"}, Shown(Form.List_MapData.Items))

        Assert.Null(Install("181", "1", 1))
        ' The TxPDO 181 is installed but is not listed while the RxPDO type is chosen.
        Assert.Equal({"201"}, Shown(Form.Combo_PDOID.Items))
    End Sub

    <Fact>
    Sub TheIdListFollowsThePdoTypeAndTheMapDataTheChosenId()
        AddNodeWithTwoRxPdos()
        Install("181", "1", 1)
        ' Index 1 is 301, so TxType 1 is set on 301 alone.
        Form.Combo_PDOID.SelectedIndex = 1
        Click(Form.Text_TransmitType, "1", Form.Btn_SetTxType)

        Form.Combo_PDOID.SelectedIndex = 0
        Assert.Equal("Transmission Type: 255", Form.List_MapData.Items(0))
        Form.Combo_PDOID.SelectedIndex = 1
        Assert.Equal("Transmission Type: 1", Form.List_MapData.Items(0))
        Form.Combo_PDOType.SelectedIndex = 1
        Assert.Equal({"181"}, Shown(Form.Combo_PDOID.Items))
        ' Switching to TxPDO lists 181 and shows its own map data.
        Assert.Equal("Transmission Type: 255", Form.List_MapData.Items(0))
        Form.Combo_PDOType.SelectedIndex = 0
        Assert.Equal({"201", "301"}, Shown(Form.Combo_PDOID.Items))
    End Sub

    <Fact>
    Sub DynamicPdoWritesAMappingEntryOrAddsTheNext()
        AddNode()
        Install("201", "1", 0)
        Form.Text_Entry.Text = "1"
        ' Entry 1 is written, then entry 2, which is one past the used entries, is added.
        Click(Form.Text_EntryData, "62000108", Form.Btn_DynamicPDO)
        Form.Text_Entry.Text = "2"
        Click(Form.Text_EntryData, "A0000208", Form.Btn_DynamicPDO)
        Form.Text_Entry.Text = "1"
        ' Rewriting entry 1 keeps the count at two, and the lowercase hex shows as 6200010A.
        Assert.Null(Click(Form.Text_EntryData, "6200010a", Form.Btn_DynamicPDO))
        ' Skip(3) passes over the TxType, event timer and "Mapping Data: " lines.
        Assert.Equal({"Entry 1: 6200010A", "Entry 2: A0000208"}, Shown(Form.List_MapData.Items).Skip(3))
    End Sub

    <Fact>
    Sub RemovePdoRemovesOneEntryOrWithAnEmptyEntryTheWholePdo()
        AddNodeWithTwoRxPdos()
        For i = 1 To 3
            Form.Text_Entry.Text = i.ToString()
            ' This writes 62000108, 62000208 and 62000308 as entries 1 to 3 of 201.
            Click(Form.Text_EntryData, "62000" & i & "08", Form.Btn_DynamicPDO)
        Next
        Assert.Null(Click(Form.Text_Entry, "1", Form.Btn_RemovePDO))
        ' Removing entry 1 moves the later entries up one place.
        Assert.Equal({"Entry 1: 62000208", "Entry 2: 62000308"}, Shown(Form.List_MapData.Items).Skip(3))

        ' An empty entry is sent as 0, which removes the whole PDO 201, and the box shows "0".
        Assert.Null(Click(Form.Text_Entry, "", Form.Btn_RemovePDO))
        Assert.Equal("0", Form.Text_Entry.Text)
        Assert.Equal({"301"}, Shown(Form.Combo_PDOID.Items))
    End Sub

    <Fact>
    Sub ChangePdoIdMovesThePdoToTheNewId()
        AddNodeWithTwoRxPdos()
        Form.Combo_PDOID.SelectedIndex = 1
        Click(Form.Text_TransmitType, "1", Form.Btn_SetTxType)

        Assert.Null(Click(Form.Text_NewID, "3a1", Form.Btn_ChangePDOID))
        ' The new ID is read as hex, so "3a1" lists as 3A1 and keeps 301's place and its TxType 1.
        Assert.Equal({"201", "3A1"}, Shown(Form.Combo_PDOID.Items))
        Form.Combo_PDOID.SelectedIndex = 1
        Assert.Equal("Transmission Type: 1", Form.List_MapData.Items(0))
    End Sub

    <Fact>
    Sub TxTypeEntryNoAndEventTimeAreSetOnTheChosenPdo()
        AddNodeWithTwoRxPdos()
        Form.Combo_PDOID.SelectedIndex = 1
        Form.Text_Entry.Text = "1"
        Click(Form.Text_EntryData, "62000108", Form.Btn_DynamicPDO)

        Assert.Null(Click(Form.Text_TransmitType, "254", Form.Btn_SetTxType))
        Assert.Null(Click(Form.Text_EventTimer, "1000", Form.Btn_SetEventTime))
        ' With the entry count set to 0, the map data shows "None", even though entry 1 was
        ' written.
        Assert.Null(Click(Form.Text_PDOEntryNo, "0", Form.Btn_SetEntryNo))
        Assert.Equal({"Transmission Type: 254", "Event Timer: 1000", "Mapping Data: ", "None"}, Shown(Form.List_MapData.Items))
        Form.Combo_PDOID.SelectedIndex = 0
        ' The changes made on 301 leave 201 as it was.
        Assert.Equal({"Transmission Type: 255", "Event Timer: 0", "Mapping Data: ", "None"}, Shown(Form.List_MapData.Items))
    End Sub

    ' The keys that a field's KeyPress handler lets through.
    Private Shared Function Kept(ByVal Box As TextBox, ByVal Keys As String) As String
        ' OnKeyPress is protected, so it is called through reflection to raise KeyPress without a
        ' real keystroke. A key the handler sets as Handled counts as rejected.
        Dim press = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return String.Concat(Keys.Where(Function(k)
                                            Dim e As New KeyPressEventArgs(k)
                                            press.Invoke(Box, {e})
                                            Return Not e.Handled
                                        End Function))
    End Function

    <Fact>
    Sub DecimalFieldsTakeDigitsAndHexFieldsHexDigitsInEitherCase()
        For Each box In {Form.Text_EventTimer, Form.Text_TransmitType, Form.Text_PDOEntryNo, Form.Text_Entry, Form.Text_Install_No}
            ' Letters and "-" are rejected, while backspace stays so the user can still delete.
            Assert.Equal("09" & vbBack, Kept(box, "09aF-" & vbBack))
        Next
        For Each box In {Form.Text_NewID, Form.Text_Install_ID, Form.Text_EntryData}
            ' Both cases of a to f pass, but g, G and space do not.
            Assert.Equal("09afAF" & vbBack, Kept(box, "09afgAFG " & vbBack))
        Next
    End Sub

    <Fact>
    Sub AnIdInUseOrAnEntryOutOfRangeIsReportedAndChangesNothing()
        AddNodeWithTwoRxPdos()

        ' 301 is already installed, so this fails.
        Assert.StartsWith("InstallPDO Error, = ", Install("301", "3", 0))
        ' 201 cannot move to 301 while 301 is in use.
        Assert.StartsWith("ChangePDOID Error, = ", Click(Form.Text_NewID, "301", Form.Btn_ChangePDOID))
        Form.Text_Entry.Text = "2"
        ' 201 has no entries yet, so entry 2 is more than one past the used count.
        Assert.StartsWith("DynamicPDO Error, = ", Click(Form.Text_EntryData, "62000108", Form.Btn_DynamicPDO))
        Assert.Equal({"201", "301"}, Shown(Form.Combo_PDOID.Items))
        Assert.Equal("201", Form.Combo_PDOID.Text)
        ' After the three failures, the IDs, the chosen ID 201 and its map data are all unchanged.
        Assert.Equal({"Transmission Type: 255", "Event Timer: 0", "Mapping Data: ", "None"}, Shown(Form.List_MapData.Items))
    End Sub
End Class
