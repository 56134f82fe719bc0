' About window that reads network adapter settings from WMI (Win32_NetworkAdapterConfiguration)
' and shows the application's product version. On load it shows the first MAC address found and
' lists the descriptions of IP-enabled adapters. Choosing a list entry queries WMI again and finds
' the adapter by counting IP-enabled entries, so the list position only lines up if both queries
' return adapters in the same order.
Option Explicit On 

Imports System.Management

Public Class frmAbout

    Private Sub frmAboutNew_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim isFirst As Boolean
        Dim getInfo As New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim netInfo As ManagementObjectCollection = getInfo.GetInstances
        ' Starts true so only the first adapter with a MAC address fills the text box; later
        ' adapters leave it unchanged.
        isFirst = True
        Dim adapterInfo As ManagementBaseObject
        ' Go through all network adapters.
        For Each adapterInfo In netInfo
            If isFirst AndAlso adapterInfo.Item("MacAddress") IsNot Nothing Then
                ' Write the MAC address of the first adapter that has one.
                Me.txtMacAddress.Text = adapterInfo.Item("MacAddress").ToString
                isFirst = False
            End If
            ' List the description of each IP-enabled adapter.
            If adapterInfo.Item("IPEnabled") = True Then
                Me.lstAddresses.Items.Add(adapterInfo.Item("Description").ToString)
            End If
        Next

        Me.lblVersion.Text = Application.ProductVersion

    End Sub

    Private Sub lstAddresses_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddresses.SelectedIndexChanged
        ' Starts at 0 and counts only IP-enabled adapters, matching list positions; for example,
        ' the third IP-enabled adapter has index 2 and matches SelectedIndex 2.
        Dim index As Integer
        Dim getInfo As New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim netInfo As ManagementObjectCollection = getInfo.GetInstances
        Dim adapterInfo As ManagementBaseObject

        ' Find the IP-enabled adapter at the selected position in the list.
        For Each adapterInfo In netInfo
            If adapterInfo.Item("IPEnabled") = True Then
                ' A SelectedIndex of -1, meaning nothing is selected, never equals index, so the
                ' text box is left as it is.
                If index = lstAddresses.SelectedIndex Then
                    txtMacAddress.Text = adapterInfo.Item("MacAddress").ToString
                End If
                index += 1
            End If
        Next

    End Sub
End Class
