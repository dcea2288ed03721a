' Runs a two-way word dictionary form that looks words up directly in a binary .dat file instead
' of loading it into memory. The file ends with two 3-byte big-endian offsets that locate two
' index tables, one per search direction; mChangeDictionary reads them, iGetIndex turns a word
' number into the position of a text line, and sGetTranslation and sGetWord read and split that
' tab-separated line. Each keystroke restarts a one-tick delay in ctlTimer, after which mSearch
' binary-searches the index for the typed prefix and mShowTranslations fills the list one page at
' a time. Shared state is the open FileStream, the two-slot arrays indexed by giLanguage, and
' gdWaitUntilSearch, which lets a new keystroke abort a running search. Option Compare Text makes
' the plain string comparisons used by the search case-insensitive.
Option Compare Text

Imports System
Imports System.IO
Imports Microsoft.Win32

Public Class frmDictionary : Inherits System.Windows.Forms.Form

    Const gbEmulator As Boolean = False
    Const gsMultiUserLicence As String = ""

    Private giLanguage As Integer = 0
    Private Const giTranslationsInSmallList As Integer = 8
    Private Const giTranslationsInBigList As Integer = 14
    Private Const gsRegKey_InvertButton As String = "InvertButton"
    Private Const gsRegKey_LastDirection As String = "LastDirection"
    Private Const gsRegKey_LastDictionary As String = "LastDictionary"
    Private gsAddDictionaryFiles As String
    Private gsAddDictionaryFilesFileName As String
    ''' <summary>
    ''' Word count per direction, taken from the index sizes in mChangeDictionary; slot 0 and slot 1
    ''' match giLanguage values 0 and 1.
    ''' </summary>
    Private giWordCount() As Integer = New Integer(1) {}
    ''' <summary>
    ''' File offset where each direction's index table starts, read from the 6-byte trailer of the
    ''' dictionary file.
    ''' </summary>
    Private giOffsetIndex() As Integer = New Integer(1) {}
    ''' <summary>
    ''' Bytes per index entry for each direction, set in Dictionary_Load to 3 and 4; it must be set
    ''' before any dictionary is opened, because mChangeDictionary divides by it.
    ''' </summary>
    Private giIndexLen() As Integer = New Integer(1) {}
    Private gfsDictionaryFile As System.IO.FileStream
    ''' <summary>
    ''' Search delay counter: -1 means idle, 1 means a search is pending, and the timer tick that
    ''' brings it to 0 starts mSearch. Any value above 0 also makes running searches and list fills
    ''' stop early.
    ''' </summary>
    Private gdWaitUntilSearch As Double
    ''' <summary>
    ''' Word number of the first row in the list, used for paging; -1 means nothing has been listed
    ''' yet, and mResizeTranslationBox then skips its re-search.
    ''' </summary>
    Private giFirstWordNrInList As Integer = -1
    Private gfrmLicence As frmLicence
    Private gfrmAbout As frmAbout
    Private gsLastClipboardText As String
    Private gbInitialized As Boolean = False
    ''' <summary>
    ''' Set by oMsgBox and cleared by the form's GotFocus handler, so that focus coming back after a
    ''' message box does not trigger another clipboard prompt.
    ''' </summary>
    Private gbMessageBoxShown As Boolean = False
    Private gcolFiles As Collection
    Private giInvalidDictionary As Integer = 0 '0 = Valid dictionary; 1 = invalid dictionary; 2 = invalid dictionary but already shown message-box

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Shared Sub Main()
        Application.Run(New frmDictionary())
    End Sub

    ''' <summary>
    ''' Smaller page while the soft keyboard is up, since mResizeTranslationBox shrinks the list
    ''' then.
    ''' </summary>
    Private Function iGetTranslationListSize() As Integer
        If bKeyboardIsEnabled() Then
            Return giTranslationsInSmallList
        Else
            Return giTranslationsInBigList
        End If
    End Function

    ''' <summary>
    ''' Reads one raw dictionary line: seeks to the position that iGetIndex returns and collects
    ''' bytes until a CR or any control byte other than tab. ReadByte returns -1 at end of file,
    ''' which is below 32, so that also ends the loop.
    ''' </summary>
    Private Function sGetTranslation(ByVal iWordNr As Integer, Optional ByRef iSecondaryWordNr As Integer = 1) As String
        Dim sTranslation As String
        Dim iAscii As Integer
        If giInvalidDictionary > 0 Then Return ""
        gfsDictionaryFile.Seek(iGetIndex(iWordNr, iSecondaryWordNr), SeekOrigin.Begin)
        iAscii = gfsDictionaryFile.ReadByte()
        ' When the first read hits end of file, the result string is never assigned.
        If iAscii <> -1 Then
            Do Until iAscii = 13 Or (iAscii <> 9 And iAscii < 32)
                sTranslation = sTranslation & Chr(iAscii)
                iAscii = gfsDictionaryFile.ReadByte()
            Loop
        End If
        Return sTranslation
    End Function

    ''' <summary>
    ''' Each entry holds a 3-byte big-endian line position, plus one more byte in direction 1. For
    ''' example, entry bytes 01 02 03 give 65536 + 512 + 3 = 66051.
    ''' </summary>
    Private Function iGetIndex(ByVal iWordNr As Integer, Optional ByRef iSecondaryWordNr As Integer = 1) As Integer
        If giInvalidDictionary > 0 Then Return 0
        Dim bytData() As Byte = New Byte(3) {}
        gfsDictionaryFile.Seek(giOffsetIndex(giLanguage) + iWordNr * giIndexLen(giLanguage), SeekOrigin.Begin)
        ' Reads 3 or 4 bytes into the 4-byte buffer, depending on the direction's entry length.
        gfsDictionaryFile.Read(bytData, 0, giIndexLen(giLanguage))
        If giLanguage = 1 Then
            ' In direction 1 the fourth byte picks which of the line's "|"-separated words this
            ' entry stands for. It is 1-based, because sGetWord subtracts 1 from it.
            iSecondaryWordNr = bytData(3)
        End If
        Return bytData(0) * 65536 + bytData(1) * 256 + bytData(2)
    End Function

    Private Sub Dictionary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Startup stops here when the device has no owner name.
        If OpenNETCF.EnvironmentEx.UserName.ToString = "" And "" = "" Then
            oMsgBox("Sorry, no owner-name found on your pocket pc. You have to specify your name" & _
                    " before you can run this application... You can edit your name here:" & vbCrLf & vbCrLf & _
                    "   Start" & vbCrLf & _
                    "-> Settings" & vbCrLf & _
                    "-> Owner Information" & vbCrLf & _
                    "-> Name", MsgBoxStyle.Information)
            Application.Exit()
            Exit Sub
        End If

        ' Extra dictionary paths are kept in a text file next to the application; mLoadPaths reads
        ' it before mGetDictionaries scans for files.
        gsAddDictionaryFilesFileName = sGetAppPath() & "Dictionaries.txt"
        ' The registry value comes back as a string and is converted implicitly to the direction
        ' number 0 or 1.
        giLanguage = sGetRegistryValue(gsRegKey_LastDirection, "0")
        mLoadPaths()

        giIndexLen(0) = 3
        giIndexLen(1) = 4
        gdWaitUntilSearch = -1

        gfrmAbout = New frmAbout
        ' The licence form must exist before mSetRegistrateCaption and before any list fill,
        ' because mShowTranslations reads its full-version check box.
        gfrmLicence = New frmLicence

        mSetRegistrateCaption(True)

        ' Changes the About dialog for use as a plain information box: the register button becomes
        ' OK and moves, the demo button is hidden, and the labels move down 20 pixels.
        gfrmAbout.btnRegistrate.Text = "OK"
        gfrmAbout.btnRegistrate.Top += 20
        gfrmAbout.btnRegistrate.Left += 40
        gfrmAbout.btnRegistrate.Width -= 80
        gfrmAbout.btnTestDemo.Visible = False
        gfrmAbout.Label1.Top += 20
        gfrmAbout.Label2.Top += 20
        gfrmAbout.Label3.Top += 20
        gfrmAbout.Label4.Top += 20

        ' The stored value is CInt of a Boolean, so it is "-1" for True and "0" for False, and it
        ' converts back into Checked.
        mnuInvert.Checked = sGetRegistryValue(gsRegKey_InvertButton, "0")

        mEnableKeyboard(True)

        mResizeTranslationBox()
        ' Opens a dictionary and runs the first search; gbInitialized is set afterwards so the
        ' clipboard prompt comes last.
        mGetDictionaries()
        gbInitialized = True
        mClipboardSearch()

    End Sub

    Private Sub mSetRegistrateCaption(ByVal bShowAboutIfNecessary As Boolean)
        If "" = "" Then
            ' Loads the saved licence into the licence form; its full-version check box then
            ' decides between showing the owner in the menu and offering the About dialog.
            gfrmLicence.bLoadLicenceFile()
            If Not gfrmLicence.chkFullVersion.Checked Then
                If bShowAboutIfNecessary Then
                    ' A Yes result from the About dialog leads on to the licence dialog.
                    If gfrmAbout.ShowDialog() = DialogResult.Yes Then
                        mShowLicence()
                    End If
                End If
            Else
                mnuLicence.Text = "Registration: " & gfrmLicence.lblOwner.Text
            End If
        Else
            mnuLicence.Text = "Registrated for..."
        End If

    End Sub

    Private Sub Dictionary_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' Errors are ignored because no dictionary may have been opened.
            gfsDictionaryFile.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Splits a dictionary line at its tab. In direction 0 the word is left of the tab and the
    ''' translation right of it. In direction 1 the sides swap, and the right side may list several
    ''' words separated by "|". For example, the line "Haus&lt;tab&gt;house|home" reached through a
    ''' direction-1 entry with secondary number 2 returns "home", with translation "Haus".
    ''' </summary>
    Private Function sGetWord(ByVal iWordNr As Integer, Optional ByRef sTranslation As String = "", Optional ByRef iSecondaryWordNr As Integer = 0) As String
        Dim sLine As String
        sLine = sGetTranslation(iWordNr, iSecondaryWordNr)
        If InStr(1, sLine, Chr(9)) > 0 Then
            If giLanguage = 0 Then
                sTranslation = Split(sLine, Chr(9))(1)
                Return Split(sLine, Chr(9))(0)
            Else
                sTranslation = Split(sLine, Chr(9))(0)
                sLine = Split(sLine, Chr(9))(1)
                If InStr(sLine, "|") > 0 Then
                    Return sLine.Split("|")(iSecondaryWordNr - 1)
                Else
                    Return sLine
                End If
            End If
        Else
            ' A line without a tab is returned whole, and the translation stays unchanged.
            Return sLine
        End If
    End Function

    ''' <summary>
    ''' Binary search for the first word that starts with the typed text. A word that matches the
    ''' prefix narrows the range to the left, so the search keeps heading toward the earliest match
    ''' instead of stopping at the first hit.
    ''' </summary>
    Private Sub mSearch()
        Dim bStop As Boolean
        Dim bFoundSomething As Boolean
        Dim iWordNr As Integer
        Dim iStart As Integer = 0
        Dim iEnd As Integer, iStep As Integer
        Dim iNewWordNr As Integer
        If giInvalidDictionary > 0 Then Exit Sub
        ' The upper bound starts at the word count, one past the last valid word number.
        iEnd = giWordCount(giLanguage)
        Dim sSearch As String
        ' The search text and each compared word go through the same lower-casing and
        ' Tools.sConvertUmlaute, so both sides are normalized alike.
        sSearch = Tools.sConvertUmlaute(LCase(txtSearch.Text))

        iStep = 0
        bStop = False
        bFoundSomething = False
        iWordNr = -1

        ' The timer is off while searching, so a tick cannot start a nested search during the
        ' DoEvents call below.
        ctlTimer.Enabled = False
        pnlDetails.Visible = False
        pnlDetailShadow.Visible = False

        Cursor.Current = Cursors.WaitCursor

        ' The / operator divides as floating point, and storing the result in an Integer rounds
        ' half to even: (0+5)/2 gives 2 and (0+7)/2 gives 4.
        iNewWordNr = (iStart + iEnd) / 2
        ' Stops when the range is empty, after 100 steps, when a new keystroke has set
        ' gdWaitUntilSearch, or when the midpoint stops moving.
        Do Until iNewWordNr > iEnd Or iNewWordNr < iStart Or iStart > iEnd Or iStep > 100 Or gdWaitUntilSearch > 0 Or iWordNr = iNewWordNr
            iWordNr = iNewWordNr
            iStep = iStep + 1
            Dim sCurrentWord As String = Tools.sConvertUmlaute(LCase(Me.sGetWord(iWordNr)))
            ' Lets key events run during a long search; txtSearch_KeyUp then sets
            ' gdWaitUntilSearch and the loop ends early.
            Application.DoEvents()

            If Strings.Left(sCurrentWord, Len(sSearch)) = sSearch Then
                ' An exact match sets bFoundSomething, and a longer word that starts with the
                ' search text sets bStop; in both cases the search keeps moving left.
                If Len(sSearch) >= Len(sCurrentWord) Then
                    bFoundSomething = True
                    iEnd = iWordNr - 1
                Else
                    iEnd = iWordNr - 1
                    bStop = True
                End If
            ElseIf sSearch < sCurrentWord Then
                iEnd = iWordNr - 1
            Else
                iStart = iWordNr + 1
            End If
            iNewWordNr = (iStart + iEnd) / 2
        Loop

        If gdWaitUntilSearch <= 0 Then
            If bStop Or bFoundSomething Then
                ' Starts one word before the final midpoint so the earliest match is included;
                ' mShowTranslations skips leading words that don't match and clamps -1 to 0.
                mShowTranslations(iNewWordNr - 1, sSearch)
            ElseIf Not lblNotFound.Visible Then
                lblNotFound.Visible = True
                lstTranslations.Items.Clear()
                If bOpenNetCfIsInstalled() Then
                    OpenNETCF.Windows.Forms.SystemSounds.Exclamation.Play()
                End If
            End If
        End If

        Cursor.Current = Cursors.Default
        ctlTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Fills the list starting at iWordNr. With a search text, it skips words until the first
    ''' prefix match and ends at the first word after that which does not match. Without a search
    ''' text, as when paging, it lists every word. It stops when the page is full, at the last word,
    ''' on an empty or control-character word, or when a new keystroke is pending.
    ''' </summary>
    Private Sub mShowTranslations(ByVal iWordNr As Integer, Optional ByVal sSearch As String = "")
        Dim sCurrentWord As String
        Dim sLastWord As String, sCurrentTranslation As String
        Dim bStringMatch As Boolean
        Dim bStop As Boolean = False

        bStringMatch = True
        lblNotFound.Visible = False
        giFirstWordNrInList = -1

        sSearch = Tools.sConvertUmlaute(LCase(sSearch))

        lstTranslations.Items.Clear()
        If iWordNr < 0 Then iWordNr = 0

        If giInvalidDictionary = 1 Then
            mShowInvalidDictionary()
        End If

        Do Until giInvalidDictionary > 0 Or lstTranslations.Items.Count >= iGetTranslationListSize() Or iWordNr >= giWordCount(giLanguage) Or gdWaitUntilSearch > 0
            sCurrentWord = sGetWord(iWordNr, sCurrentTranslation)
            If sCurrentWord = "" Then Exit Do
            If Asc(Mid(sCurrentWord, 1, 1)) < 32 Then Exit Do
            ' Without the full version, the translation of every even-numbered word is replaced by
            ' "<demo>".
            If Not gfrmLicence.chkFullVersion.Checked And "" = "" Then
                If iWordNr Mod 2 = 0 Then
                    sCurrentTranslation = "<demo>"
                End If
            End If
            If sSearch <> "" Then
                If LCase(Strings.Left(Tools.sConvertUmlaute(sCurrentWord), sSearch.Length)) = sSearch Then
                    bStringMatch = True
                Else
                    bStringMatch = False
                    If bStop Then Exit Do
                End If
            End If
            If bStringMatch Then
                If giFirstWordNrInList = -1 Then
                    giFirstWordNrInList = iWordNr
                End If
                ' In direction 1, consecutive index entries for the same word are merged into one
                ' row instead of adding duplicate rows.
                If sLastWord = sCurrentWord And giLanguage = 1 Then
                    lstTranslations.Items(lstTranslations.Items.Count - 1) = _
                            lstTranslations.Items(lstTranslations.Items.Count - 1) & "; " & Replace(sCurrentTranslation, "|", "; ")
                Else
                    ' Rows have the form "word: translation", with "|" turned into "; ".
                    ' lstTranslations_SelectedIndexChanged relies on this format when it splits at
                    ' the first colon and then at semicolons.
                    lstTranslations.Items.Add(sCurrentWord & ": " & Replace(sCurrentTranslation, "|", "; "))
                    sLastWord = sCurrentWord
                End If
                ' Once a match has been listed, the next word that doesn't match ends the loop.
                bStop = True
            End If
            iWordNr += 1
        Loop

    End Sub

    Private Sub mInitializeTimer()
        pnlDetails.Visible = False
        pnlDetailShadow.Visible = False
        ' Restarts the delay, so a search runs only after one full timer tick without a keystroke;
        ' the pending value also aborts a search or list fill already running.
        gdWaitUntilSearch = 1
    End Sub

    Private Sub btnPreviousPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreviousPage.Click
        ' Can go below zero near the start; mShowTranslations clamps that to word 0.
        mShowTranslations(giFirstWordNrInList - iGetTranslationListSize)
    End Sub

    Private Sub btnNextPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNextPage.Click
        ' Pages forward only when the next page would start before the last word.
        If giFirstWordNrInList + iGetTranslationListSize < giWordCount(giLanguage) Then
            mShowTranslations(giFirstWordNrInList + iGetTranslationListSize)
        End If
    End Sub

    Private Sub ctlInputPanel_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlInputPanel.EnabledChanged
        mResizeTranslationBox()
    End Sub

    Private Sub ctlTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlTimer.Tick
        ' The timer stays off while the tick runs mSearch, so ticks do not pile up during a slow
        ' lookup.
        ctlTimer.Enabled = False
        If gdWaitUntilSearch > 0 Then
            gdWaitUntilSearch = gdWaitUntilSearch - 1
            If gdWaitUntilSearch = 0 Then
                mSearch()
            End If
        End If
        ctlTimer.Enabled = True
    End Sub

    Private Sub mResizeTranslationBox()
        If bKeyboardIsEnabled() Then
            ' Keyboard up: a list of 118 pixels gives a details panel of 98, a shadow of 100 and a
            ' text box of 74.
            lstTranslations.Height = 118
        Else
            lstTranslations.Height = 194
        End If

        Dim iHeight As Integer = lstTranslations.Height - 20
        pnlDetails.Height = iHeight
        pnlDetailShadow.Height = iHeight + 2
        txtDetailTranslations.Height = iHeight - 24


        ' After a resize the page size changes, so a list already on screen is rebuilt from a new
        ' search.
        If giFirstWordNrInList > -1 Then
            mSearch()
        End If

    End Sub

    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuit.Click
        Application.Exit()
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        gfrmAbout.ShowDialog()
    End Sub

    Private Sub mnuLicence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLicence.Click
        If "" = "" Then
            mShowLicence()
        Else
            Dim frmMultiUserLicence As New frmLicenceMultiUser
            frmMultiUserLicence.txtLabel.Text = ""
            frmMultiUserLicence.lblInfo.Text = "Only employees of  are permitted to use this version!"
            frmMultiUserLicence.ShowDialog()
            frmMultiUserLicence.Close()
        End If
        mSetRegistrateCaption(False)
    End Sub

    Private Sub mShowLicence()
        ' Searching again after the licence dialog updates the "<demo>" masking to match the new
        ' licence state.
        gfrmLicence.ShowDialog()
        If gbInitialized Then
            mSearch()
        End If
    End Sub

    Private Sub mEnableKeyboard(ByVal bEnable As Boolean)
        Try
            ' Errors while switching the input panel are ignored.
            ctlInputPanel.Enabled = bEnable
        Catch ex As Exception

        End Try
    End Sub

    Private Function bKeyboardIsEnabled() As Boolean
        If ctlInputPanel.Enabled Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub mChangeDirection()
        ' Switches between direction 0 and 1; the search runs after the next timer tick, not right
        ' away.
        giLanguage = (giLanguage + 1) Mod 2
        mShowLanguage()
        mInitializeTimer()
        txtSearch.Focus()
        txtSearch.SelectAll()
        bSetRegistryValue(gsRegKey_LastDirection, giLanguage)
    End Sub

    ''' <summary>
    ''' Builds the labels from the dictionary's display name, which has the form "A-B (nKB)". The
    ''' side at index giLanguage is the search language. For "English-German (512KB)" with direction
    ''' 0, the button reads "Ger -&gt;  Eng" and the search label reads "English word:". A name that
    ''' doesn't fit this form falls back to the generic captions.
    ''' </summary>
    Private Sub mShowLanguage()
        Dim sLang1, sLang2 As String
        Try
            sLang1 = Strings.Left(cboDictionaries.Text.Split("-")((giLanguage + 1) Mod 2).Split(".")(0), 3)
            sLang2 = Strings.Left(cboDictionaries.Text.Split("-")(giLanguage).Split(".")(0), 3)

            If mnuInvert.Checked Then
                btnDirection.Text = sLang2 & " ->  " & sLang1
            Else
                btnDirection.Text = sLang1 & " ->  " & sLang2
            End If
        Catch ex As Exception
            btnDirection.Text = "? -> ?"
        End Try
        Try
            lblSearch.Text = Trim(cboDictionaries.Text.Split("-")(giLanguage).Split(".")(0).Split("(")(0)) & " word:"
        Catch ex As Exception
            lblSearch.Text = "Search for:"
        End Try
        Try
            lbTranslations.Text = cboDictionaries.Text.Split("-")((giLanguage + 1) Mod 2).Split(".")(0).Split("(")(0) & " translations"
        Catch ex As Exception
            lbTranslations.Text = "Translations"
        End Try
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        Try
            ' Only the first line of the clipboard is pasted, and the search runs at once without
            ' the timer delay; errors such as an empty clipboard are ignored.
            txtSearch.Text = OpenNETCF.Windows.Forms.Clipboard.GetClipboardText().Split(vbCr)(0)
            pnlDetails.Visible = False
            pnlDetailShadow.Visible = False
            mSearch()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        If sGetSelectedText() <> "" Then
            OpenNETCF.Windows.Forms.Clipboard.SetClipboardText(sGetSelectedText())
        End If
    End Sub

    ''' <summary>
    ''' Takes the selection from the details box when it is open, otherwise from the search box, and
    ''' removes up to two trailing control characters, such as a CR LF pair.
    ''' </summary>
    Private Function sGetSelectedText() As String

        If pnlDetails.Visible Then
            sGetSelectedText = txtDetailTranslations.SelectedText
        Else
            sGetSelectedText = txtSearch.SelectedText
        End If

        If sGetSelectedText <> "" Then
            If Asc(Strings.Right(sGetSelectedText, 1)) < 32 Then
                sGetSelectedText = Strings.Left(sGetSelectedText, Len(sGetSelectedText) - 1)
            End If
            If sGetSelectedText <> "" AndAlso Asc(Strings.Right(sGetSelectedText, 1)) < 32 Then
                sGetSelectedText = Strings.Left(sGetSelectedText, Len(sGetSelectedText) - 1)
            End If
        End If

    End Function

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        ' Cut always takes the whole search text, not just the selected part.
        OpenNETCF.Windows.Forms.Clipboard.SetClipboardText(txtSearch.Text)
        txtSearch.Text = ""
    End Sub

    Private Sub frmDictionary_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        mResizeTranslationBox()
        ' Offers a clipboard search when the form regains focus, except when focus came back from
        ' one of this form's own message boxes.
        If Not gbMessageBoxShown Then mClipboardSearch()
        txtSearch.Focus()
        txtSearch.SelectAll()
        gbMessageBoxShown = False
    End Sub

    Private Sub mClipboardSearch()
        Dim sClipboardText As String
        Try
            sClipboardText = Trim(OpenNETCF.Windows.Forms.Clipboard.GetClipboardText().Split(vbCr)(0))
            ' Prompts only for non-empty text of at most 20 characters that differs from the last
            ' text offered and from the current selection, so copying out of this form does not
            ' trigger a prompt.
            If sClipboardText <> "" And sClipboardText <> gsLastClipboardText And sClipboardText <> sGetSelectedText() And Len(sClipboardText) <= 20 Then
                ' Stored before asking, so text the user declined is not offered again.
                gsLastClipboardText = sClipboardText
                If oMsgBox("Search for " & Chr(34) & sClipboardText & Chr(34) & "?", MsgBoxStyle.OKCancel, "Clipboard") = MsgBoxResult.Ok Then
                    txtSearch.Text = sClipboardText
                    mSearch()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Function oMsgBox(ByVal sPrompt As String, Optional ByVal Buttons As MsgBoxStyle = Nothing, Optional ByVal sTitle As String = "") As MsgBoxResult
        gbMessageBoxShown = True
        If sTitle = "" Then sTitle = "calviRen Dictionary.NET"
        Return MsgBox(sPrompt, Buttons, sTitle)
    End Function

    Private Sub txtSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter clears the field, and the delay restart below still applies.
            txtSearch.Text = ""
        End If
        mInitializeTimer()
    End Sub

    Private Sub lstTranslations_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTranslations.SelectedIndexChanged
        Dim iPos As Integer
        If lstTranslations.SelectedIndex < 0 Then Exit Sub
        Dim sData() As String = lstTranslations.Text.Split(":")
        ' Rebuilds both parts around the first colon only, so colons later in the translation stay
        ' in the second part.
        sData(0) = Strings.Left(lstTranslations.Text, InStr(lstTranslations.Text, ":") - 1)
        sData(1) = Mid(lstTranslations.Text, InStr(lstTranslations.Text, ":") + 1)

        lblDetailSearch.Text = sData(0)
        ' Each "; "-separated translation is trimmed and put on its own line in the details box.
        sData = sData(1).Split(";")
        txtDetailTranslations.Text = ""
        For iPos = 0 To UBound(sData)
            txtDetailTranslations.Text = txtDetailTranslations.Text & Trim(sData(iPos))
            If iPos < UBound(sData) Then txtDetailTranslations.Text = txtDetailTranslations.Text & vbNewLine
        Next
        pnlDetails.Visible = True
        pnlDetailShadow.Visible = True
    End Sub

    Private Sub btnHideDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHideDetails.Click
        pnlDetails.Visible = False
        pnlDetailShadow.Visible = False
    End Sub

    ''' <summary>
    ''' Rebuilds the dictionary list: the first pass takes the .dat files in the application folder,
    ''' the second takes the paths saved in the extra-paths file. gcolFiles is a 1-based Collection
    ''' kept parallel to the combo box, so combo index i maps to gcolFiles(i + 1).
    ''' </summary>
    Private Sub mGetDictionaries()
        Dim sData() As String
        Dim sLastDictionary As String
        Dim bSelected As Boolean
        Dim lFileSize As Long
        ' Kept False while the combo box is refilled, so change events from setting its Text do
        ' not open files before the list is complete.
        gbInitialized = False
        Try
            gfsDictionaryFile.Close()
        Catch ex As Exception
        End Try
        cboDictionaries.Items.Clear()
        gcolFiles = New Collection()
        For iStep As Integer = 0 To 1
            If iStep = 0 Then
                sData = Directory.GetFiles(sGetAppPath(), "*.dat")
            Else
                sData = gsAddDictionaryFiles.Split(";")
            End If

            For iPos As Integer = 1 To UBound(sData) + 1
                If sData(iPos - 1) <> "" Then
                    If bExistsFile(sData(iPos - 1)) Then
                        ' Only paths with a "-" after position 1 and a ".dat" are accepted,
                        ' because mShowLanguage and mChangeDictionary split the name on "-".
                        If sData(iPos - 1).IndexOf("-") > 1 And sData(iPos - 1).ToLower.IndexOf(".dat") > 1 Then
                            gcolFiles.Add(sData(iPos - 1))
                            ' The size in KB is shown in the name, for example "English-German
                            ' (512KB)". This text, not the path, is what gets saved as the last
                            ' dictionary.
                            lFileSize = iGetFileSize(sData(iPos - 1)) \ 1024
                            sData(iPos - 1) = Path.GetFileName(sData(iPos - 1))
                            sData(iPos - 1) = Strings.Left(sData(iPos - 1), Len(sData(iPos - 1)) - 4)
                            sData(iPos - 1) = sData(iPos - 1) & " (" & lFileSize & "KB)"
                            cboDictionaries.Items.Add(sData(iPos - 1))
                            cboDictionaries.Text = sData(iPos - 1)
                        End If
                    End If
                End If
            Next
        Next
        If gcolFiles.Count = 0 Then
            ' With no dictionary found, the user may pick one; cancelling ends the application.
            If Not bChooseFile() Then
                oMsgBox("Sorry, no dictionary-file (.dat) found." & vbCrLf & vbCrLf & _
                        "Visit www.dictionaries.example to download dictionary-files...", MsgBoxStyle.Critical)
                Application.Exit()
                Exit Sub
            End If
        End If
        gbInitialized = True

        sLastDictionary = sGetRegistryValue(gsRegKey_LastDictionary, "")
        bSelected = False
        If sLastDictionary <> "" Then
            For iPos As Integer = 0 To cboDictionaries.Items.Count - 1
                If cboDictionaries.Items(iPos) = sLastDictionary Then
                    ' Changing SelectedIndex fires cboDictionaries_SelectedIndexChanged, which
                    ' opens the file. When the saved entry is already selected or isn't found,
                    ' mChangeDictionary is called directly below instead.
                    If cboDictionaries.SelectedIndex <> iPos Then
                        cboDictionaries.SelectedIndex = iPos
                        bSelected = True
                    End If
                    Exit For
                End If
            Next
        End If
        If Not bSelected Then mChangeDictionary(cboDictionaries.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Opens the file read-only only to take its length from the stream position; the caller
    ''' divides the result by 1024 for the KB label.
    ''' </summary>
    Private Function iGetFileSize(ByVal sFileName As String) As Long
        Dim fsDictionaryFile As FileStream
        fsDictionaryFile = System.IO.File.Open(sFileName, FileMode.Open, FileAccess.Read)
        fsDictionaryFile.Seek(fsDictionaryFile.Length - 6, SeekOrigin.End)
        iGetFileSize = fsDictionaryFile.Position \ 2
        fsDictionaryFile.Close()
    End Function

    Private Sub cboDictionaries_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDictionaries.SelectedIndexChanged
        mChangeDictionary(cboDictionaries.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Opens the selected file and reads the 6-byte trailer, which holds two 3-byte big-endian
    ''' index offsets. Word counts follow from the index sizes. For a 1006-byte file with offsets
    ''' 600 and 700: (700 - 600) / 3 = 33.3 rounds to 33 words, and (1006 - 6 - 700) / 4 = 75 words.
    ''' </summary>
    Private Sub mChangeDictionary(ByVal iSelectedIndex As Integer)
        Dim sFileName As String
        Dim bytSubIndexPos(1) As Byte
        Dim iIndexPos As Integer

        sFileName = CStr(gcolFiles(iSelectedIndex + 1))

        ' Events raised while mGetDictionaries is still filling the list end here.
        If Not gbInitialized Then Exit Sub
        Try
            gfsDictionaryFile.Close()
        Catch ex As Exception
        End Try

        bytSubIndexPos = New Byte(3) {}

        Try
            gfsDictionaryFile = System.IO.File.Open(sFileName, FileMode.Open, FileAccess.Read)
            ' Positions the stream at the trailer, 6 bytes before the end, for the two reads
            ' below.
            gfsDictionaryFile.Seek(gfsDictionaryFile.Length - 6, SeekOrigin.Begin)
        Catch ex As Exception
            mShowInvalidDictionary(True)
            Application.Exit()
            Exit Sub
        End Try

        For iIndexPos = 0 To 1
            gfsDictionaryFile.Read(bytSubIndexPos, 0, 3)
            giOffsetIndex(iIndexPos) = bytSubIndexPos(0) * 65536 + bytSubIndexPos(1) * 256 + bytSubIndexPos(2)
        Next
        ' Direction 0's index runs from its own offset up to direction 1's offset; direction 1's
        ' index runs up to the trailer. Max keeps both counts from going negative.
        giWordCount(0) = Math.Max(CInt((giOffsetIndex(1) - giOffsetIndex(0)) / giIndexLen(0)), 0)
        giWordCount(1) = Math.Max(CInt((gfsDictionaryFile.Length - 6 - giOffsetIndex(1)) / giIndexLen(1)), 0)

        cboDictionaries.SelectedIndex = iSelectedIndex
        If cboDictionaries.Text.IndexOf("-") < 2 Then
            oMsgBox("Invalid dictionary." & vbCrLf & vbCrLf & _
                    "Visit www.dictionaries.example to download dictionary-files...", MsgBoxStyle.Critical)
            Application.Exit()
            Exit Sub
        End If
        giInvalidDictionary = 0
        ' The file must end exactly at direction 1's index plus the trailer; any other length
        ' marks it invalid, which blocks all reads until another dictionary is opened.
        If gfsDictionaryFile.Length <> giOffsetIndex(1) + giWordCount(1) * giIndexLen(1) + 6 Then
            mShowInvalidDictionary(True)
        End If
        ' The display name is saved so mGetDictionaries can select this dictionary again at the
        ' next start.
        bSetRegistryValue(gsRegKey_LastDictionary, cboDictionaries.Text)
        mShowLanguage()
        mSearch()
    End Sub

    ''' <summary>
    ''' Shows the message when the state is 1 or when forced, then sets the state to 2 so later
    ''' unforced calls stay silent.
    ''' </summary>
    Private Sub mShowInvalidDictionary(Optional ByVal bForceToShow As Boolean = False)
        If giInvalidDictionary = 1 Or bForceToShow Then
            oMsgBox("Invalid dictionary...", MsgBoxStyle.Critical)
        End If
        giInvalidDictionary = 2
    End Sub

    Private Sub btnDirection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirection.Click
        mChangeDirection()
    End Sub

    Private Sub btnInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        If giInvalidDictionary > 0 Then
            mShowInvalidDictionary(True)
        Else
            ' Shows both word counts with the language names taken from either side of the "-" in
            ' the display name.
            oMsgBox(giWordCount(0) & " " & cboDictionaries.Text.Split("-")(0) & " words" & vbNewLine & _
                    giWordCount(1) & " " & Trim(cboDictionaries.Text.Split("-")(1).Split(".")(0).Split("(")(0)) & " words", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub mnuClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClear.Click
        ' An empty clipboard also keeps mClipboardSearch from prompting.
        OpenNETCF.Windows.Forms.Clipboard.SetClipboardText("")
    End Sub

    Private Sub btnOpenFileDialog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenFileDialog.Click
        bChooseFile()
    End Sub

    ''' <summary>
    ''' Returns True when the user picked a file whose name has a "-" after position 1. A new path
    ''' is appended to the semicolon-separated list, saved, and the list rebuilt, and then the
    ''' picked file is selected. A path already in the list, found by substring match, is just
    ''' selected.
    ''' </summary>
    Private Function bChooseFile() As Boolean
        Dim iPos As Integer
        Dim fd As New System.Windows.Forms.OpenFileDialog()
        fd.InitialDirectory = "c:\"
        fd.Filter = "Dictionaries (*.dat)|*.dat"
        If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If fd.FileName.IndexOf("-") <= 1 Then
                mShowInvalidDictionary(True)
                Return False
            Else
                If InStr(gsAddDictionaryFiles, fd.FileName) = 0 Then
                    gsAddDictionaryFiles = gsAddDictionaryFiles & ";" & fd.FileName
                    ' Drops the leading separator that was added when the list was empty.
                    If Strings.Left(gsAddDictionaryFiles, 1) = ";" Then gsAddDictionaryFiles = Mid(gsAddDictionaryFiles, 2)
                    mSavePaths()
                    mGetDictionaries()
                End If
                For iPos = 1 To gcolFiles.Count
                    If CStr(gcolFiles(iPos)) = fd.FileName Then
                        mChangeDictionary(iPos - 1)
                        Exit For
                    End If
                Next
            End If
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub mLoadPaths()
        Dim fsConfiguration As FileStream
        Try
            ' Only the first line is read as the path list; a missing or unreadable file leaves
            ' the list empty.
            fsConfiguration = System.IO.File.Open(gsAddDictionaryFilesFileName, FileMode.Open)
            gsAddDictionaryFiles = sReadLine(fsConfiguration)
            fsConfiguration.Close()
        Catch ex As Exception
            gsAddDictionaryFiles = ""
        End Try
    End Sub

    Private Sub mSavePaths()
        Dim fsConfiguration As FileStream
        Try
            ' The old file is removed first, and a failed delete, for example when the file
            ' doesn't exist yet, is ignored.
            System.IO.File.Delete(gsAddDictionaryFilesFileName)
        Catch ex As Exception
        End Try
        fsConfiguration = System.IO.File.Open(gsAddDictionaryFilesFileName, FileMode.Create)
        mWriteLine(fsConfiguration, gsAddDictionaryFiles, False)
        fsConfiguration.Close()
    End Sub

    Private Sub txtSearch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.GotFocus
        If Not bKeyboardIsEnabled() Then
            ' Showing the keyboard raises ctlInputPanel_EnabledChanged, which shrinks the list.
            mEnableKeyboard(True)
        End If
    End Sub

    Private Sub mnuInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInvert.Click
        mnuInvert.Checked = Not mnuInvert.Checked
        ' Only the button's caption order is affected; the search direction stays the same.
        bSetRegistryValue(gsRegKey_InvertButton, CInt(mnuInvert.Checked))
        mShowLanguage()
    End Sub

    Private Sub mnuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefresh.Click
        ' Rescans both file sources, so dictionaries copied into the folder since startup appear
        ' in the list.
        mGetDictionaries()
    End Sub

End Class
