''' <summary>
''' Holds a device's ID, description and name, which the constructor fills in.
''' </summary>
Public Class USBDeviceInfo
    Public Sub New(ByVal deviceID As String, ByVal description As String, ByVal Name As String)
        ' Nothing becomes an empty string, so each property starts non-null.
        Me.DeviceID = If(deviceID, "")
        Me.Description = If(description, "")
        Me.Name = If(Name, "")
    End Sub
    Property DeviceID As String
    Property Description As String
    Property Name As String
End Class
