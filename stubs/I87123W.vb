' Stand-in for the CANopen master module and its driver (I87123W_Net.I87123W). It keeps in memory what
' the module would keep for each slot 0..7. The bus that it hears is the text file that the environment
' variable I87123W_BUS names: one CAN frame a line, COB-ID then up to 8 data bytes, in hex, split by spaces.
Namespace I87123W_Net
    Public Class I87123W
        ' Return codes: 0 is success, and each reason for a failure has its own code.
        Private Const PORT_NOT_OPEN As UShort = 1
        Private Const SLOT_STARTED As UShort = 2
        Private Const SLOT_NOT_STARTED As UShort = 3
        Private Const NODE_OUT_OF_RANGE As UShort = 4
        Private Const NODE_ADDED As UShort = 5
        Private Const NODE_NOT_ADDED As UShort = 6
        Private Const COBID_IN_USE As UShort = 7
        Private Const ENTRY_OUT_OF_RANGE As UShort = 8
        Private Const UNKNOWN_COBID As UShort = 9
        Private Const OTHER_PDO As UShort = 10
        Private Const EDS_UNREADABLE As UShort = 11
        Private Const NO_PDO As UShort = 12
        Private Const NOTHING_HEARD As UShort = 15

        Private Class Pdo
            Public Node, Kind, TxType, Used As Byte
            Public Cob, Number, EventTimer As UShort
            Public Entries(7) As UInteger
        End Class

        Private Class Master
            Public Started As Boolean
            Public Mode As Byte
            ' The nodes added, each with its EMCY COB-ID (0 when none is set).
            Public Nodes As New Dictionary(Of Byte, UShort)
            ' The PDOs in install order.
            Public Pdos As New List(Of Pdo)
        End Class

        Private Shared ReadOnly Masters As Master() = Enumerable.Range(0, 8).Select(Function(i) New Master).ToArray()

        ''' <summary>
        ''' Only a zero Port is refused here. Baud and BlockMode are ignored, and no CAN bit rate is
        ''' set up on any bus, unlike a real CANopen master, which starts its CAN port at the given
        ''' baud rate.
        ''' </summary>
        Public Shared Function I87123_InitMaster(ByVal Slot As Byte, ByVal Port As IntPtr, ByVal Reserved As Byte, ByVal Baud As Byte, ByVal BlockMode As Byte) As UShort
            If Port = IntPtr.Zero Then Return PORT_NOT_OPEN
            If Masters(Slot).Started Then Return SLOT_STARTED
            Masters(Slot).Started = True
            Return 0
        End Function

        Public Shared Function I87123_ShutdownMaster(ByVal Slot As Byte) As UShort
            If Not Masters(Slot).Started Then Return SLOT_NOT_STARTED
            Masters(Slot) = New Master
            Return 0
        End Function

        Public Shared Function I87123_SetMasterMode(ByVal Slot As Byte, ByVal Mode As Byte, ByVal BlockMode As Byte) As UShort
            Masters(Slot).Mode = Mode
            Return 0
        End Function

        ''' <summary>
        ''' GuardMode, DelayTime, GuardTime and BlockMode are ignored here. The node is only
        ''' recorded and never contacted, so no node guarding or heartbeat checking is started,
        ''' unlike a real CANopen master, which uses these values to watch the node.
        ''' </summary>
        Public Shared Function I87123_AddNode(ByVal Slot As Byte, ByVal Node As Byte, ByVal GuardMode As Byte, ByVal DelayTime As UShort, ByVal GuardTime As UShort, ByVal BlockMode As Byte) As UShort
            If Not Masters(Slot).Started Then Return SLOT_NOT_STARTED
            If Node < 1 OrElse Node > 127 Then Return NODE_OUT_OF_RANGE
            If Masters(Slot).Nodes.ContainsKey(Node) Then Return NODE_ADDED
            Masters(Slot).Nodes(Node) = 0
            Return 0
        End Function

        Public Shared Function I87123_RemoveNode(ByVal Slot As Byte, ByVal Node As Byte, ByVal BlockMode As Byte) As UShort
            If Not Masters(Slot).Nodes.Remove(Node) Then Return NODE_NOT_ADDED
            Masters(Slot).Pdos.RemoveAll(Function(p) p.Node = Node)
            Return 0
        End Function

        Public Shared Function I87123_SetEMCY_List(ByVal Slot As Byte, ByVal Node As Byte, ByVal CobId As UShort, ByVal BlockMode As Byte) As UShort
            If Not Masters(Slot).Nodes.ContainsKey(Node) Then Return NODE_NOT_ADDED
            Masters(Slot).Nodes(Node) = CobId
            Return 0
        End Function

        Public Shared Function I87123_GetEMCYID(ByVal Slot As Byte, ByVal Node As Byte, ByRef CobId As UShort, ByVal BlockMode As Byte) As UShort
            If Not Masters(Slot).Nodes.TryGetValue(Node, CobId) Then Return NODE_NOT_ADDED
            Return 0
        End Function

        Public Shared Function I87123_InstallPDO_List(ByVal Slot As Byte, ByVal Node As Byte, ByVal CobId As UShort, ByVal Kind As Byte, ByVal Number As UShort, ByVal TxType As Byte, ByVal EventTimer As UShort, ByVal NumMap As Byte, ByVal MapData() As UInteger, ByVal BlockMode As Byte) As UShort
            If Not Masters(Slot).Nodes.ContainsKey(Node) Then Return NODE_NOT_ADDED
            If Find(Slot, CobId) IsNot Nothing Then Return COBID_IN_USE
            If NumMap > 8 Then Return ENTRY_OUT_OF_RANGE
            Dim p As New Pdo With {.Node = Node, .Cob = CobId, .Kind = Kind, .Number = Number, .TxType = TxType, .EventTimer = EventTimer, .Used = NumMap}
            Array.Copy(MapData, p.Entries, NumMap)
            Masters(Slot).Pdos.Add(p)
            Return 0
        End Function

        Public Shared Function I87123_InstallPDO(ByVal Slot As Byte, ByVal Node As Byte, ByVal CobId As UShort, ByVal Kind As Byte, ByVal Number As UShort, ByVal BlockMode As Byte) As UShort
            Return I87123_InstallPDO_List(Slot, Node, CobId, Kind, Number, 255, 0, 0, New UInteger() {}, BlockMode)
        End Function

        Public Shared Function I87123_GetRxPDOID(ByVal Slot As Byte, ByVal Node As Byte, ByRef Count As Byte, ByVal CobIds() As UShort, ByVal BlockMode As Byte) As UShort
            Return GetPDOIDs(Slot, Node, 0, Count, CobIds)
        End Function

        Public Shared Function I87123_GetTxPDOID(ByVal Slot As Byte, ByVal Node As Byte, ByRef Count As Byte, ByVal CobIds() As UShort, ByVal BlockMode As Byte) As UShort
            Return GetPDOIDs(Slot, Node, 1, Count, CobIds)
        End Function

        Private Shared Function GetPDOIDs(ByVal Slot As Byte, ByVal Node As Byte, ByVal Kind As Byte, ByRef Count As Byte, ByVal CobIds() As UShort) As UShort
            Count = 0
            If Not Masters(Slot).Nodes.ContainsKey(Node) Then Return NODE_NOT_ADDED
            For Each p In Masters(Slot).Pdos
                If p.Node = Node AndAlso p.Kind = Kind Then
                    CobIds(Count) = p.Cob
                    Count += 1
                End If
            Next
            Return If(Count = 0, NO_PDO, 0US)
        End Function

        Public Shared Function I87123_GetPDOMapInfo(ByVal Slot As Byte, ByVal CobId As UShort, ByRef Number As UShort, ByRef Kind As Byte, ByRef TxType As Byte, ByRef EventTimer As UShort, ByRef Used As Byte, ByVal MapData() As UInteger, ByVal BlockMode As Byte) As UShort
            Dim p = Find(Slot, CobId)
            If p Is Nothing Then Return UNKNOWN_COBID
            Number = p.Number
            Kind = p.Kind
            TxType = p.TxType
            EventTimer = p.EventTimer
            Used = p.Used
            Array.Copy(p.Entries, MapData, p.Used)
            Return 0
        End Function

        ' Entry 0 removes the whole PDO; entry n removes mapping entry n and moves the later ones up.
        Public Shared Function I87123_RemovePDO(ByVal Slot As Byte, ByVal Node As Byte, ByVal CobId As UShort, ByVal Entry As Byte, ByVal BlockMode As Byte) As UShort
            Dim p = Find(Slot, CobId)
            If p Is Nothing Then Return UNKNOWN_COBID
            If p.Node <> Node Then Return OTHER_PDO
            If Entry > p.Used Then Return ENTRY_OUT_OF_RANGE
            If Entry = 0 Then
                Masters(Slot).Pdos.Remove(p)
            Else
                Array.Copy(p.Entries, Entry, p.Entries, Entry - 1, 8 - Entry)
                p.Entries(7) = 0
                p.Used -= 1
            End If
            Return 0
        End Function

        ' Writes mapping entry n (1..8); n one past the used entries adds one.
        Public Shared Function I87123_DynamicPDO(ByVal Slot As Byte, ByVal Node As Byte, ByVal CobId As UShort, ByVal Kind As Byte, ByVal Entry As Byte, ByVal Data As UInteger, ByVal BlockMode As Byte) As UShort
            Dim p = Find(Slot, CobId)
            If p Is Nothing Then Return UNKNOWN_COBID
            If p.Node <> Node OrElse p.Kind <> Kind Then Return OTHER_PDO
            If Entry < 1 OrElse Entry > 8 OrElse Entry > p.Used + 1 Then Return ENTRY_OUT_OF_RANGE
            p.Entries(Entry - 1) = Data
            p.Used = Math.Max(p.Used, Entry)
            Return 0
        End Function

        Public Shared Function I87123_ChangePDOID(ByVal Slot As Byte, ByVal CobId As UShort, ByVal NewCobId As UShort, ByVal BlockMode As Byte) As UShort
            Dim p = Find(Slot, CobId)
            If p Is Nothing Then Return UNKNOWN_COBID
            If Find(Slot, NewCobId) IsNot Nothing Then Return COBID_IN_USE
            p.Cob = NewCobId
            Return 0
        End Function

        Public Shared Function I87123_PDOTxType(ByVal Slot As Byte, ByVal CobId As UShort, ByVal TxType As Byte, ByVal BlockMode As Byte) As UShort
            Return Change(Slot, CobId, Sub(p) p.TxType = TxType)
        End Function

        Public Shared Function I87123_PDOUseEntry(ByVal Slot As Byte, ByVal CobId As UShort, ByVal Used As Byte, ByVal BlockMode As Byte) As UShort
            If Used > 8 Then Return ENTRY_OUT_OF_RANGE
            Return Change(Slot, CobId, Sub(p) p.Used = Used)
        End Function

        Public Shared Function I87123_PDOEventTimer(ByVal Slot As Byte, ByVal CobId As UShort, ByVal EventTimer As UShort, ByVal BlockMode As Byte) As UShort
            Return Change(Slot, CobId, Sub(p) p.EventTimer = EventTimer)
        End Function

        ' Sets a field of the PDO on the COB-ID.
        Private Shared Function Change(ByVal Slot As Byte, ByVal CobId As UShort, ByVal SetField As Action(Of Pdo)) As UShort
            Dim p = Find(Slot, CobId)
            If p Is Nothing Then Return UNKNOWN_COBID
            SetField(p)
            Return 0
        End Function

        Private Shared Function Find(ByVal Slot As Byte, ByVal CobId As UShort) As Pdo
            Return Masters(Slot).Pdos.Find(Function(p) p.Cob = CobId)
        End Function

        ' The state is the first byte of the node's last heartbeat (COB-ID 700h + node).
        Public Shared Function I87123_NMTGetState(ByVal Slot As Byte, ByVal Node As Byte, ByRef State As Byte, ByVal BlockMode As Byte) As UShort
            If Not Masters(Slot).Nodes.ContainsKey(Node) Then Return NODE_NOT_ADDED
            Dim frame = Heard(&H700US + Node)
            If frame Is Nothing OrElse frame.Length = 0 Then Return NOTHING_HEARD
            State = frame(0)
            Return 0
        End Function

        Public Shared Function I87123_ReadLastEMCY(ByVal Slot As Byte, ByVal Node As Byte, ByRef ValidNo As Byte, ByVal Data() As Byte, ByVal BlockMode As Byte) As UShort
            Dim cob As UShort
            If Not Masters(Slot).Nodes.TryGetValue(Node, cob) Then Return NODE_NOT_ADDED
            Return LastData(cob, ValidNo, Data)
        End Function

        Public Shared Function I87123_GetPDOLastData(ByVal Slot As Byte, ByVal CobId As UShort, ByRef State As Byte, ByRef ValidNo As Byte, ByVal Data() As Byte, ByVal BlockMode As Byte) As UShort
            If Find(Slot, CobId) Is Nothing Then Return UNKNOWN_COBID
            Return LastData(CobId, ValidNo, Data)
        End Function

        ' Gives 15 and leaves Data as it is while nothing has been heard on the COB-ID.
        Private Shared Function LastData(ByVal CobId As UShort, ByRef ValidNo As Byte, ByVal Data() As Byte) As UShort
            Dim frame = Heard(CobId)
            If frame Is Nothing Then Return NOTHING_HEARD
            frame.CopyTo(Data, 0)
            ValidNo = frame.Length
            Return 0
        End Function

        ' The last frame on the COB-ID in the bus file, read anew at each call; Nothing when there is none.
        Private Shared Function Heard(ByVal CobId As UShort) As Byte()
            Dim bus = Environment.GetEnvironmentVariable("I87123W_BUS")
            If String.IsNullOrEmpty(bus) OrElse Not IO.File.Exists(bus) Then Return Nothing
            Dim frame As Byte() = Nothing
            For Each line In IO.File.ReadAllLines(bus)
                Dim fields = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                If fields.Length > 0 AndAlso Convert.ToUInt16(fields(0), 16) = CobId Then
                    frame = fields.Skip(1).Take(8).Select(Function(b) Convert.ToByte(b, 16)).ToArray()
                End If
            Next
            Return frame
        End Function

        ' Adds the node with the PDOs that the EDS file defines: RxPDO n from 1400h+n and 1600h+n,
        ' TxPDO n from 1800h+n and 1A00h+n. A COB-ID with bit 31 set marks a PDO that is not used.
        Public Shared Function I87123_EDS_Load(ByVal Slot As Byte, ByVal Node As Byte, ByVal FileName As String, ByVal DelayTime As UShort, ByVal GuardTime As UShort, ByVal BlockMode As Byte) As UShort
            Dim found As New List(Of Pdo)
            Try
                Dim eds = ReadEds(FileName)
                For kind = 0 To 1
                    For n = 0 To &H1FF
                        Dim comm = (&H1400 + &H400 * kind + n).ToString("X4")
                        Dim map = (&H1600 + &H400 * kind + n).ToString("X4")
                        Dim cob = EdsValue(eds, comm + "sub1", Node)
                        If cob < 0 OrElse (cob And &H80000000L) <> 0 Then Continue For
                        Dim txType = EdsValue(eds, comm + "sub2", Node)
                        Dim used = EdsValue(eds, map + "sub0", Node)
                        Dim p As New Pdo With {.Cob = cob And &H7FF, .Kind = kind, .Number = n + 1, .TxType = If(txType < 0, 255, txType), .Used = Math.Max(used, 0)}
                        For i = 1 To Math.Min(p.Used, 8)
                            p.Entries(i - 1) = EdsValue(eds, map + "sub" + i.ToString("X"), Node)
                        Next
                        found.Add(p)
                    Next
                Next
            Catch ex As Exception
                Return EDS_UNREADABLE
            End Try
            If found.Count = 0 Then Return NO_PDO

            Dim ret = I87123_AddNode(Slot, Node, 0, DelayTime, GuardTime, BlockMode)
            If ret Then Return ret
            For Each p In found
                ret = I87123_InstallPDO_List(Slot, Node, p.Cob, p.Kind, p.Number, p.TxType, 0, p.Used, p.Entries, BlockMode)
                If ret Then
                    I87123_RemoveNode(Slot, Node, BlockMode)
                    Return ret
                End If
            Next
            Return 0
        End Function

        ' Each key of the file as "section.key", with the case of neither counting.
        Private Shared Function ReadEds(ByVal FileName As String) As Dictionary(Of String, String)
            Dim keys As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim section = ""
            For Each line In IO.File.ReadAllLines(FileName)
                line = line.Trim()
                If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                    section = line.Trim("["c, "]"c)
                ElseIf line.Contains("=") AndAlso Not line.StartsWith(";") Then
                    keys(section + "." + line.Substring(0, line.IndexOf("="c)).Trim()) = line.Substring(line.IndexOf("="c) + 1).Trim()
                End If
            Next
            Return keys
        End Function

        ' The section's DefaultValue: hex with 0x, decimal, or with $NODEID added in; -1 when there is none.
        Private Shared Function EdsValue(ByVal Eds As Dictionary(Of String, String), ByVal Section As String, ByVal Node As Byte) As Long
            Dim text As String = Nothing
            If Not Eds.TryGetValue(Section + ".DefaultValue", text) Then Return -1
            Dim value As Long = 0
            For Each term In text.Split("+"c).Select(Function(t) t.Trim())
                If term.Equals("$NODEID", StringComparison.OrdinalIgnoreCase) Then
                    value += Node
                ElseIf term.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then
                    value += Convert.ToInt64(term.Substring(2), 16)
                Else
                    value += Long.Parse(term)
                End If
            Next
            Return value
        End Function
    End Class
End Namespace
