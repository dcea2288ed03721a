' Lets the user enter, load and check a full-version registration key that is tied to the device
' owner name. bLoadLicenceFile fills the owner label and the key box, taking the key from the
' registry or else from a one-time licence file. It then sets the full-version check box through
' bKeyIsValid. The activate button runs the same check and stores an accepted key in the registry
' under one value name. Option Compare Text makes the key comparisons in bKeyIsValid
' case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports OpenNETCF

''' <summary>
''' Licence class for calviRen Dictionary.NET.
''' The class manages licences.
''' </summary>

Partial Public Class frmLicence

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

  End Sub

#Region "Members"

  ' Constants
  Private Const gsRegKey_Licence = "Licence"

#End Region

#Region "Event Handlers"

  ' ---------------------------------------------------------------------------------------------------------
  '   Licence testing
  ' ---------------------------------------------------------------------------------------------------------
  Private Sub btnActivateLicence_Click( _
  ByVal sender As Object, _
  ByVal e As System.EventArgs) Handles btnActivateLicence.Click

    ' Checks whatever is in the key box at click time; the key is only persisted if it passes.
    mTestRegistrationKey()
  End Sub

  ' ---------------------------------------------------------------------------------------------------------
  '   btnPostalAddress
  ' ---------------------------------------------------------------------------------------------------------
  Private Sub btnPostalAddress_Click( _
  ByVal sender As System.Object, _
  ByVal e As System.EventArgs) Handles btnPostalAddress.Click

    ' The input panel is switched off before the modal messages, and the focus handlers switch it
    ' back on.
    Me.ctlInputPanel.Enabled = False

    MsgBox("Jane Example" & Chr(13) & Chr(10) _
    & "Sample Street 1" & Chr(13) & Chr(10) _
    & "12345 Sampletown" & Chr(13) & Chr(10) _
    & "Germany", MsgBoxStyle.Information, "Postal address")

    mShowOwnerNameInfo()
  End Sub

  ' ---------------------------------------------------------------------------------------------------------
  '   btnBankAccount
  ' ---------------------------------------------------------------------------------------------------------
  Private Sub btnBankAccount_Click( _
  ByVal sender As System.Object, _
  ByVal e As System.EventArgs) Handles btnBankAccount.Click

    Me.ctlInputPanel.Enabled = False

    MsgBox("Users from germany:" & Chr(13) & Chr(10) _
    & "----------------------------" & Chr(13) & Chr(10) _
    & "Jane Example" & Chr(13) & Chr(10) _
    & "KTO 0000000000" & Chr(13) & Chr(10) _
    & "BLZ 00000000" & Chr(13) & Chr(10) _
    & "Example Bank" & Chr(13) & Chr(10) _
    & Chr(13) & Chr(10) _
    & "Other users:" & Chr(13) & Chr(10) _
    & "-----------------" & Chr(13) & Chr(10) _
    & "Jane Example" & Chr(13) & Chr(10) _
    & "IBAN: DE00 0000 0000 0000 0000 00" & Chr(13) & Chr(10) _
    & "BIC: EXAMPLEXXXX", _
    MsgBoxStyle.Information, "Bank account")

    mShowOwnerNameInfo()
  End Sub

  ''' <summary>
  ''' Entering the key box enables the input panel, and leaving it uppercases the key, matching the
  ''' uppercasing applied to keys read from the licence file.
  ''' </summary>
  Private Sub txtLicence_GotFocus( _
  ByVal sender As Object, _
  ByVal e As System.EventArgs) Handles txtLicence.GotFocus

    Me.ctlInputPanel.Enabled = True
  End Sub

  Private Sub txtLicence_LostFocus( _
  ByVal sender As Object, _
  ByVal e As System.EventArgs) Handles txtLicence.LostFocus

    ' UCase
    Me.txtLicence.Text = UCase(Me.txtLicence.Text)
  End Sub

  Private Sub frmLicence_GotFocus( _
  ByVal sender As Object, _
  ByVal e As System.EventArgs) Handles MyBase.GotFocus

    Me.ctlInputPanel.Enabled = True
  End Sub

#End Region

#Region "Public functions"

  ' ---------------------------------------------------------------------------------------------------------
  '   bLoadLicenceFile
  '
  '   Loads the licence from the licence file
  '   and displays it in edit box  
  ' ---------------------------------------------------------------------------------------------------------
  Public Function bLoadLicenceFile() As Boolean
    Dim sFileName As String
    Dim h As IO.FileStream

    ' Line breaks in the owner name become spaces, the same as in mShowOwnerNameInfo, so the name
    ' shown to the user is the exact text used as the decryption key.
    Me.lblOwner.Text = Replace(EnvironmentEx.UserName.ToString, Chr(13) & Chr(10), " ")

    ' A key already in the registry wins; the licence file is only consulted when the stored value
    ' comes back empty.
    Me.txtLicence.Text = Tools.sGetRegistryValue(Me.gsRegKey_Licence, "")

    If Me.txtLicence.Text = "" Then
      sFileName = Dictionary.sGetLicenceFileName()
      Try
        ' The file's first line is taken as the key, then the file is deleted and the key copied
        ' to the registry, so the file is read once. If the open fails, the box stays empty and
        ' the check below yields False. If the delete fails, the key is shown but not stored,
        ' because any exception skips the registry write.
        h = IO.File.Open(sFileName, IO.FileMode.Open)
        Me.txtLicence.Text = UCase(Tools.sReadLine(h))
        h.Close()
        IO.File.Delete(sFileName)

        Tools.bSetRegistryValue(Me.gsRegKey_Licence, Me.txtLicence.Text)

      Catch ex As Exception
      End Try
    End If

    ' A missing owner name or key forces the trial state without calling the decryption.
    If Me.lblOwner.Text <> "" And Me.txtLicence.Text <> "" Then
      Me.chkFullVersion.Checked = bKeyIsValid()
    Else
      Me.chkFullVersion.Checked = False
    End If

    ' Returns the check box state, so callers and the form always agree on the licence state.
    Return Me.chkFullVersion.Checked
  End Function

  ' ---------------------------------------------------------------------------------------------------------
  '   bKeyIsValid
  ' ---------------------------------------------------------------------------------------------------------
  Public Function bKeyIsValid() As Boolean

    ' Two key forms pass, both decrypted with the owner name. A 13-character key must decrypt to
    ' the whole full-version ID. A 7-character key's decryption must equal the ID's first 7
    ' characters. A 10-character key fails both tests. VB's And evaluates both sides, so
    ' decryption runs even when the length already rules a form out.
    If Me.lblOwner.Text <> "" And Me.txtLicence.Text <> "" Then

      ' Test complete key
      If Tools.sDecrypt(Me.txtLicence.Text, Me.lblOwner.Text) = Dictionary.sGetFullVersionID And Len(Me.txtLicence.Text) = 13 Then
        Return True

        ' Test short key
      ElseIf Tools.sDecrypt(Microsoft.VisualBasic.Left(Me.txtLicence.Text, 7), Me.lblOwner.Text) = Microsoft.VisualBasic.Left(Dictionary.sGetFullVersionID, 7) And Len(Me.txtLicence.Text) = 7 Then
        Return True
      Else

        Return False
      End If
    Else
      Return False
    End If
  End Function

#End Region

#Region "Local functions"

  ' ---------------------------------------------------------------------------------------------------------
  '   Test registration key
  ' ---------------------------------------------------------------------------------------------------------
  Private Sub mTestRegistrationKey()
    If Not bKeyIsValid() Then
      MsgBox("Invalid registration key!", MsgBoxStyle.Exclamation, "calviRen Dictionary.NET")
    Else
      ' Only a validated key is written to the registry, so a later bLoadLicenceFile finds it.
      Tools.bSetRegistryValue(Me.gsRegKey_Licence, Me.txtLicence.Text)

      Me.chkFullVersion.Checked = True

      ' The form closes before the thank-you message, so that message appears without the form
      ' behind it.
      Me.Close()

      MsgBox("Thanks for registrating!", MsgBoxStyle.Information, "Dictionary.NET")
    End If
  End Sub

  ' ---------------------------------------------------------------------------------------------------------
  '   Display info - owner name
  ' ---------------------------------------------------------------------------------------------------------
  Private Sub mShowOwnerNameInfo()

    ' The input panel is disabled so it does not cover the message.
    Me.ctlInputPanel.Enabled = False

    MsgBox("If you want to register, please do not forget to tell me your owner-name:" & Chr(13) & Chr(10) _
      & Chr(13) & Chr(10) & """" & Replace(EnvironmentEx.UserName.ToString, Chr(13) & Chr(10), " ") & """" _
      & Chr(13) & Chr(10) & Chr(13) & Chr(10) _
      & "You can edit it here:" _
      & Chr(13) & Chr(10) & Chr(13) & Chr(10) _
      & "   Start" & Chr(13) & Chr(10) _
      & "-> Settings" & Chr(13) & Chr(10) _
      & "-> Owner Information" & Chr(13) & Chr(10) _
      & "-> Name", MsgBoxStyle.Information, "Owner-Name-Info")
  End Sub

#End Region

End Class
