' Offers a two-way choice whose outcome reaches the caller only through DialogResult: register
' gives Yes, test demo gives No.
Imports Microsoft.Win32
Imports OpenNETCF.Win32
Imports OpenNETCF.Windows.Forms
Imports Microsoft.WindowsCE.Forms

Public Class frmAbout

    Public Sub New()
        MyBase.New()

        '
        ' Erforderlich für die Unterstützung des Windows Form-Designers
        '
        InitializeComponent()
    End Sub

    Private Sub btnRegistrate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistrate.Click
        ' On a modal form, assigning DialogResult closes it and returns Yes from ShowDialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub btnTestDemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestDemo.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.No
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception from disabling the input panel is swallowed, so the form still loads.
        Try
            Me.ctlInputPanel.Enabled = False
        Catch ex As Exception

        End Try
    End Sub
End Class
