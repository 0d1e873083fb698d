Imports System.Management
Public Class DetectUSB

    Public Event FoundUSB()

    ''' <summary>
    ''' Polls until a matching port is found; the loop has no other exit. Once elapsedTime passes 4,
    ''' the warning flag is set once. It runs on its own thread, so it touches no form: frmMain here
    ''' would be that thread's own default instance, a second main form.
    ''' </summary>
    Sub FindPorts()
        USBComPort = 0
        elapsedTime = 0
        Do While USBComPort = 0
            FindPorts2()
            If USBComPort > 0 Then Exit Do
            ' Keeps the form responsive while polling.
            Application.DoEvents()
            If elapsedTime > 4 And Not USBnotFoundwarn Then
                elapsedTime = 0
                USBnotFoundwarn = True     'water mark to warn user that USB cord may not be attached
            End If
        Loop
        If USBComPort > 0 Then
            Sleep(100)
            RaiseEvent FoundUSB()
        Else
            elapsedTime = 0
        End If
    End Sub

    Private Function FindPorts2() As Boolean
        Dim result As Boolean
        Dim l As Integer
        Dim A As String
        Dim B As String
        Dim K As Array
        ' Each result links a USB controller to a device; Dependent is a reference path whose
        ' DeviceID follows the "=".
        Dim searcher As New ManagementObjectSearcher("Select * from Win32_USBControllerDevice")
        Dim collectionResult As ManagementObjectCollection
        result = False
        Searching4Com = True

        collectionResult = searcher.Get()
        For Each USBdev As ManagementObject In collectionResult
            A = USBdev.Properties("Dependent").Value.ToString
            B = """"
            A = Replace(A, B, "")
            ' After removing quotes, K(1) is the device ID with its backslashes still doubled, as
            ' a WQL string literal needs.
            K = Split(A, "=")
            Dim searcher2 As ManagementObjectSearcher
            Dim collectionResult2 As ManagementObjectCollection
            Dim USBdev2 As ManagementObject
            A = K(1)
            If InStr(A, "VID_0425&PID_041C") = 0 Then
                Continue For
            End If
            searcher2 = New ManagementObjectSearcher("Select * From Win32_PnPEntity Where DeviceID = '" & A & "'")
            collectionResult2 = searcher2.Get
            For Each USBdev2 In collectionResult2
                B = USBdev2.Item("Name").ToString
                If InStr(B, "COM") <> 0 Then
                    If InStr(USBdev2.Item("DeviceID").ToString, "USB\VID_0425&PID_041C\") <> 0 Then
                        result = True
                        ' For a name like "USB Serial Device (COM7)", l points just past "COM" and
                        ' the digits up to ")" give 7.
                        l = InStr(B, "COM") + 3
                        USBComPort = CShort(Mid(B, l, InStr(B, ")") - l))
                        Searching4Com = False
                        ' The first matching device wins.
                        Return result
                    End If

                End If
            Next
        Next
        Searching4Com = False
        Return result
    End Function

End Class
