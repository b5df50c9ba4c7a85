''' <summary>
''' The program's link to the HID library. The library tells the host window of each HID event with
''' the message WM_HID_EVENT: WParam says which event, LParam holds the device handle. A message filter
''' hands each event on to the form.
''' </summary>
Module HIDDLLInterface
    Const WM_APP = &H8000
    Const WM_HID_EVENT = WM_APP + 200
    Const NOTIFY_PLUGGED = 1
    Const NOTIFY_UNPLUGGED = 2
    Const NOTIFY_CHANGED = 3
    Const NOTIFY_READ = 4

    Dim HostForm As GARVEVEL_APP
    Dim EventFilter As New HIDMessageFilter

    Public Function ConnectToHID(ByVal targetForm As GARVEVEL_APP) As Boolean
        HostForm = targetForm
        Application.AddMessageFilter(EventFilter)
        Return hidConnect(targetForm.Handle)
    End Function

    Public Function DisconnectFromHID() As Boolean
        Application.RemoveMessageFilter(EventFilter)
        Return hidDisconnect()
    End Function

    Private Class HIDMessageFilter
        Implements IMessageFilter

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg <> WM_HID_EVENT Then Return False
            Select Case m.WParam.ToInt32
                Case NOTIFY_PLUGGED
                    HostForm.OnPlugged(m.LParam.ToInt32)
                Case NOTIFY_UNPLUGGED
                    HostForm.OnUnplugged(m.LParam.ToInt32)
                Case NOTIFY_CHANGED
                    HostForm.OnChanged()
                Case NOTIFY_READ
                    HostForm.OnRead(m.LParam.ToInt32)
            End Select
            Return True
        End Function
    End Class
End Module
