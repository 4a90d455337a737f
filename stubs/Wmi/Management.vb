' Stand-in for WMI (System.Management), which throws NotImplementedException under Mono.
' Compiled into the program, so these types win over the referenced System.Management.
' It answers the one query that the program sends (mdl_Hauptmodul.GetUSBDevices:
' "Select * From CIM_LogicalDevice") from the USB devices that Linux lists in /sys/bus/usb/devices,
' with the properties DeviceID, Description and Name.
Imports System.IO

Namespace Global.System.Management

    Public Class ManagementObjectSearcher
        Implements IDisposable

        Private ReadOnly Abfrage As String

        Public Sub New(queryString As String)
            Abfrage = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim Geraete As New List(Of ManagementBaseObject)
            Const Ordner As String = "/sys/bus/usb/devices"
            ' Any query that doesn't name CIM_LogicalDevice gives an empty collection in this
            ' stub, whereas System.Management would run it through WMI.
            If Abfrage.IndexOf("CIM_LogicalDevice", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso Directory.Exists(Ordner) Then
                For Each Geraet In Directory.GetDirectories(Ordner)
                    Dim Hersteller = Lies(Geraet, "idVendor")
                    If Hersteller = "" Then Continue For ' interfaces and hubs' ports carry no ids
                    Dim Produkt = Lies(Geraet, "product")
                    Dim Seriennummer = Lies(Geraet, "serial")
                    Dim Werte As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                    Werte("DeviceID") = "USB\VID_" & Hersteller.ToUpperInvariant() & "&PID_" & Lies(Geraet, "idProduct").ToUpperInvariant() & "\" & If(Seriennummer = "", Path.GetFileName(Geraet), Seriennummer)
                    Werte("Description") = "USB " & If(Produkt = "", "Gerät", Produkt)
                    Werte("Name") = Trim(Lies(Geraet, "manufacturer") & " " & Produkt)
                    Geraete.Add(New ManagementBaseObject(Werte))
                Next
            End If
            Return New ManagementObjectCollection(Geraete)
        End Function

        Private Shared Function Lies(Geraet As String, Datei As String) As String
            Dim Pfad = Path.Combine(Geraet, Datei)
            Return If(File.Exists(Pfad), File.ReadAllText(Pfad).Trim(), "")
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable, IDisposable

        Private ReadOnly Eintraege As List(Of ManagementBaseObject)

        Friend Sub New(Liste As List(Of ManagementBaseObject))
            Eintraege = Liste
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Eintraege.GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementBaseObject
        Private ReadOnly Werte As Dictionary(Of String, Object)

        Friend Sub New(Eigenschaften As Dictionary(Of String, Object))
            Werte = Eigenschaften
        End Sub

        Public Function GetPropertyValue(propertyName As String) As Object
            ' An unknown property name gives Nothing in this stub, whereas System.Management
            ' throws a ManagementException.
            Return If(Werte.ContainsKey(propertyName), Werte(propertyName), Nothing)
        End Function
    End Class

End Namespace
