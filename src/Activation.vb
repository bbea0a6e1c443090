Imports System.IO

Public Class Activation
    Private bExitFlag As Boolean = False

    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shows this machine's serial so the user can request a key for it; CheckKey later derives the
    ''' expected key from the same serial, so both must come from GetSerial on the same machine.
    ''' </summary>
    Private Sub Activation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim key As Long
        Dim security As SecurityManager
        security = New SecurityManager
        key = security.GetSerial
        txtSerial.Text = key
    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        Dim key As Long
        Dim pathFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).ToString & "\ValreRia"

        ' Text that is not a whole number, or is too large for a Long, is rejected here before any
        ' key check or file work is done.
        If Not Long.TryParse(txtKey.Text, key) Then
            MessageBox.Show("Invalid activation key")
            Exit Sub
        End If

        Dim security As SecurityManager
        security = New SecurityManager
        ' The license folder and file are written only when the key matches the value computed
        ' from this machine's processor.
        If security.CheckKey(key) Then
            ' Create the company folder in the common application data folder
            Directory.CreateDirectory(pathFolder)

            ' Create a subfolder MatProp
            Directory.CreateDirectory(pathFolder & "\MatProp 2011")

            ' See if the license file already exists
            If File.Exists(pathFolder & "\MatProp 2011\Licensekey.mplic") Then
                ' The old file is deleted first because it was marked hidden on an earlier
                ' activation, and opening a hidden file for overwrite throws
                ' UnauthorizedAccessException. If the delete fails, activation stops with nothing
                ' written.
                Try
                    ' If it does, delete it
                    File.Delete(pathFolder & "\MatProp 2011\Licensekey.mplic")
                Catch ex As Exception
                    MessageBox.Show("Activation failed, try again.", "MatProp 2011", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            End If

            ' Save the license key out to a file
            Dim licenseWriter As StreamWriter
            ' False means overwrite, not append, so the file always holds one line with just the
            ' key.
            licenseWriter = New StreamWriter(pathFolder & "\MatProp 2011\Licensekey.mplic", False)
            licenseWriter.WriteLine(key)
            ' the file remains open until you close it,
            ' without this close line the contents are not finished writing to the file
            licenseWriter.Close()
            ' The hidden attribute is set only after Close, once the file is complete on disk.
            File.SetAttributes(pathFolder & "\MatProp 2011\Licensekey.mplic", FileAttributes.Hidden)

            txtActivation.Text = "This product is activated now!"
            ' The button stays disabled until the key text changes again.
            btnActivate.Enabled = False
            MessageBox.Show("Activation was successful", "MatProp 2011", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Activation failed", "MatProp 2011", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub btnCancelActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelActivate.Click
        Try
            bExitFlag = False
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Activation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub txtKey_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKey.TextChanged
        ' Any edit to the key re-enables the button, so after a failed activation the user can try
        ' another key.
        btnActivate.Enabled = True
    End Sub

    Private Sub btnBuy_Click() Handles btnBuy.Click
        Process.Start("www.valreria.nl")
    End Sub
End Class
