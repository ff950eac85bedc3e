' Stand-in for the OPC Automation wrapper (namespace OPCAutomation), a COM library for Windows that
' this machine cannot have, and for the OPC server behind it. It holds the server's side itself:
' every item added gets its own server handle, and SyncWrite stores each value in its item and
' prints "<item id> = <value>" to standard output.
Namespace OPCAutomation

    Public Class OPCServer
        Public ReadOnly Property OPCGroups As New OPCGroups

        ' The stand-in server lives in this process, so there is no link to open or close.
        Public Sub Connect(ByVal ProgID As String, Optional ByVal Node As Object = Nothing)
        End Sub

        Public Sub Disconnect()
        End Sub
    End Class

    Public Class OPCGroups
        Public Function Add(ByVal Name As Object) As OPCGroup
            Return New OPCGroup
        End Function
    End Class

    Public Class OPCGroup
        Public Property IsSubscribed As Boolean
        Public Property UpdateRate As Integer
        Public ReadOnly Property OPCItems As New OPCItems

        ' The arrays are 1-based: element i of ServerHandles names the item that element i of
        ' Values goes to.
        Public Sub SyncWrite(ByVal NumItems As Integer, ByVal ServerHandles As Array, ByVal Values As Array, ByRef Errors As Array)
            For i As Integer = 1 To NumItems
                Dim Item As OPCItem = OPCItems.ByHandle(ServerHandles.GetValue(i))
                Item.Value = Values.GetValue(i)
                Console.WriteLine(Item.ItemID & " = " & CStr(Item.Value))
            Next
            Errors = New Integer(NumItems) {}
        End Sub
    End Class

    Public Class OPCItems
        Private ReadOnly Items As New Dictionary(Of Integer, OPCItem)

        ' An empty item ID names no tag, so the server refuses it, as a server refuses any ID it
        ' does not know.
        Public Function AddItem(ByVal ItemID As String, ByVal ClientHandle As Integer) As OPCItem
            If ItemID = "" Then Throw New ArgumentException("Unknown item ID", "ItemID")
            Dim Item As New OPCItem(ItemID, Items.Count + 1)
            Items.Add(Item.ServerHandle, Item)
            Return Item
        End Function

        Friend Function ByHandle(ByVal ServerHandle As Integer) As OPCItem
            Return Items(ServerHandle)
        End Function
    End Class

    Public Class OPCItem
        Friend ReadOnly ItemID As String
        Friend Value As Object
        Public ReadOnly Property ServerHandle As Integer

        Friend Sub New(ByVal ItemID As String, ByVal ServerHandle As Integer)
            Me.ItemID = ItemID
            Me.ServerHandle = ServerHandle
        End Sub
    End Class

End Namespace
