Imports Resco.Controls.DetailView
Imports System.IO
Imports OpenNETCF.Net
Imports Microsoft.Win32

Public Class frmConfigure

    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click

        ' Checks server, user and password in that order and stops at the first empty one with a
        ' warning, so only one problem is reported per click.
        If Me.dvRDP.Items("txtServer").Text = "" Then
            MsgBox("Please specify a Server", MsgBoxStyle.Exclamation, Me.Text)
            Return
        End If

        If Me.dvRDP.Items("txtUser").Text = "" Then
            MsgBox("Please specify a User", MsgBoxStyle.Exclamation, Me.Text)
            Return
        End If

        If Me.dvRDP.Items("txtPassword").Text = "" Then
            MsgBox("Please specify a Password", MsgBoxStyle.Exclamation, Me.Text)
            Return
        End If

        ' The form closes only when WriteSettings reports success, so a failed write leaves the
        ' user's entries on screen to retry.
        If WriteSettings() Then
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Builds a one-table, one-row DataSet from the seven detail-view fields and writes it to the
    ''' settings XML file that frmConfigure_Load reads back; it returns True after a success
    ''' message, or False after showing the exception message, and btSave_Click uses that result to
    ''' decide whether to close.
    ''' </summary>
    Public Function WriteSettings() As Boolean
        Dim dsSettings As DataSet = Nothing
        Dim drSettings As DataRow = Nothing

        Try

            dsSettings = New DataSet
            ' These column names must match the names frmConfigure_Load looks up in each row, or
            ' saved values will not load back into the form.
            dsSettings.Tables.Add("Settings")
            dsSettings.Tables(0).Columns.Add("Server")
            dsSettings.Tables(0).Columns.Add("User")
            dsSettings.Tables(0).Columns.Add("Password")
            dsSettings.Tables(0).Columns.Add("Domain")
            dsSettings.Tables(0).Columns.Add("AltDrive")
            dsSettings.Tables(0).Columns.Add("OS")
            dsSettings.Tables(0).Columns.Add("MacAddress")

            drSettings = dsSettings.Tables(0).NewRow

            'Set values
            drSettings("Server") = Me.dvRDP.Items("txtServer").Text
            drSettings("User") = Me.dvRDP.Items("txtUser").Text
            drSettings("Password") = Me.dvRDP.Items("txtPassword").Text
            drSettings("Domain") = Me.dvRDP.Items("txtDomain").Text
            drSettings("AltDrive") = Me.dvRDP.Items("txtAltDrive").Text
            drSettings("OS") = Me.dvRDP.Items("txtOS").Text
            drSettings("MacAddress") = Me.dvRDP.Items("txtMacAddress").Text

            dsSettings.Tables(0).Rows.Add(drSettings)
            ' WriteXml replaces any earlier file, so the file only ever holds the single current
            ' row.
            dsSettings.WriteXml("\Application\WMSettings.xml")
            MsgBox("Setting successfully saved.", MsgBoxStyle.Information, Me.Text)
            Return True
        Catch ex1 As System.Exception
            MsgBox(ex1.Message, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Makes sure the registry subkey exists, creating the parent and then the child when either is
    ''' absent, then stores the value as a string; any error is shown in a message box rather than
    ''' raised to the caller.
    ''' </summary>
    Private Function SetDeviceSetting(ByVal Name As String, ByVal Value As String)
        '===========================================================================
        'The RDP setting is stored in 'HKEY_LOCAL_MACHINE\FenbeNex\RDP'
        '===========================================================================
        Dim Key As RegistryKey
        Try
            'create sub key if required
            Key = Registry.LocalMachine.OpenSubKey("FenbeNex\RDP", True)
            If IsNothing(Key) Then
                Key = Registry.LocalMachine.OpenSubKey("FenbeNex", True)
                If IsNothing(Key) Then
                    Key = Registry.LocalMachine.CreateSubKey("FenbeNex")
                End If

                Key = Key.CreateSubKey("RDP")
            End If

            ' The full path is reopened writable here so the key used below is the same whichever
            ' branch above ran.
            Key = Registry.LocalMachine.OpenSubKey("FenbeNex\RDP", True)
            Call Key.SetValue(Name, Value)

            Call Key.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Function
    ''' <summary>
    ''' Reads a named value from the same registry path; it returns an empty string when the key is
    ''' absent, when the value is absent (through the default passed to GetValue), or when any
    ''' exception occurs.
    ''' </summary>
    Public Function GetDeviceSetting(ByVal Name As String, ByVal iRtnErr As Integer) As String
        '===========================================================================
        'The RDP setting is stored in 'HKEY_LOCAL_MACHINE\FenbeNex\RDP'
        '===========================================================================
        Dim Key As RegistryKey
        Try
            Key = Registry.LocalMachine.OpenSubKey("FenbeNex\RDP")
            If IsNothing(Key) Then
                Return ""
            End If

            GetDeviceSetting = Key.GetValue(Name, "").ToString
            Call Key.Close()
        Catch ex As Exception
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' Fills the form from the saved XML file when it exists, otherwise only looks up the MAC
    ''' address.
    ''' </summary>
    Private Sub frmConfigure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As New DataSet

        If File.Exists("\Application\WMSettings.xml") Then
            ds.ReadXml("\Application\WMSettings.xml", XmlReadMode.Auto)

            ' A file with no table or no rows returns straight away, which also skips the
            ' default-user step at the end of this method.
            If ds.Tables.Count = 0 Then
                Return
            End If

            If ds.Tables(0).Rows.Count = 0 Then
                Return
            End If

            ' Adding the OS column when it is missing lets a file without it still load, with the
            ' blank value then handled below.
            If IsNothing(ds.Tables(0).Columns("OS")) Then
                ds.Tables(0).Columns.Add("OS")
            End If

            Dim dr As DataRow = ds.Tables(0).Rows(0)

            Me.dvRDP.Items("txtServer").Text = dr("Server")
            Me.dvRDP.Items("txtUser").Text = dr("User")
            Me.dvRDP.Items("txtPassword").Text = dr("Password")
            Me.dvRDP.Items("txtDomain").Text = dr("Domain")
            Me.dvRDP.Items("txtAltDrive").Text = dr("AltDrive")

            ' A blank OS falls back to 32 Bit, and a blank MAC address below is replaced by a live
            ' lookup.
            If dr("OS").ToString = "" Then
                Me.dvRDP.Items("txtOS").Text = "32 Bit"
            Else
                Me.dvRDP.Items("txtOS").Text = dr("OS")
            End If

            If dr("MacAddress").ToString = "" Then
                Me.dvRDP.Items("txtMacAddress").Text = GetMacAddress()
            Else
                Me.dvRDP.Items("txtMacAddress").Text = dr("MacAddress")
            End If
        Else
            Me.dvRDP.Items("txtMacAddress").Text = GetMacAddress()
        End If

        ' Only when server, user and password are all empty, for example when no settings file
        ' exists, is the user name prefilled and focused.
        If Me.dvRDP.Items("txtServer").Text = "" And Me.dvRDP.Items("txtUser").Text = "" And Me.dvRDP.Items("txtPassword").Text = "" Then
            Me.dvRDP.Items("txtUser").Text = "fenbenex"
            Me.dvRDP.Items("txtUser").SetFocus()
        End If

    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    Private Sub dvRDP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dvRDP.Click

    End Sub

    Private Sub btPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.dvRDP.Items("txtPassword").Text = "PASSWORD_PLACEHOLDER"
    End Sub

    Private Sub dvRDP_ItemClick(ByVal sender As Object, ByVal e As Resco.Controls.DetailView.ItemEventArgs) Handles dvRDP.ItemClick
        ' Clicking the password item overwrites whatever it holds with a fixed value each time.
        If e.Name = "txtPassword" Then
            Me.dvRDP.Items("txtPassword").Text = "PASSWORD_PLACEHOLDER"
        End If
    End Sub
    Public Function GetMacAddress() As String

        Dim sMacAddress As String = "00-00-00-00-00-00-00-00"
        Dim MyNetworkAdapters As AdapterCollection = Networking.GetAdapters()

        If MyNetworkAdapters.Count > 0 Then
            For i As Integer = 0 To MyNetworkAdapters.Count - 1
                ' All three tests must pass; for example, with a wireless adapter and a connected
                ' Ethernet adapter, only the Ethernet one is kept, and a later match overwrites an
                ' earlier one.
                If BitConverter.ToString(MyNetworkAdapters(i).MacAddress) <> "00-00-00-00-00-00-00-00" And _
                   MyNetworkAdapters(i).CurrentIpAddress.ToString <> "0.0.0.0" And _
                   MyNetworkAdapters(i).Type = AdapterType.Ethernet Then

                    sMacAddress = BitConverter.ToString(MyNetworkAdapters(i).MacAddress)
                End If
            Next
        Else
            sMacAddress = "Invalid"
        End If

        ' The starting zero value still being present means no adapter matched, which is reported
        ' as Invalid just like having no adapters at all.
        If sMacAddress = "00-00-00-00-00-00-00-00" Then
            sMacAddress = "Invalid"
        End If

        Return sMacAddress

    End Function

End Class
