' Handles the licence menu items: buying seats, activating a fixed seat count, adding seats to an
' existing count, and manual key entry. Activation and add-seat handlers load a product's
' parameters into Our_License_Manager, call Enter_License, treat only an Is_License_Valid() result
' of 2 as success, call M1, then call Set_Registration_And_Encryption_Variables(29) before reading
' or writing UserRegistry5. On success they store the encrypted seat count in UserRegistry5, copy
' it into iMaxNumberOfUsers, set bolValidLicense and clear bolTemporary_License, then hide the
' evaluation and purchase parts of the form. Purchase handlers may first compare
' ListUsers.Items.Count with the tier, then open a reseller page.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices.Marshal
Imports ADODB
Imports System.Threading
Imports System.Threading.Thread
Imports System.Net.Mail
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
#End Region
#Region "Other Windows Form Declarations Defined By User-Actions."
#End Region
#Region "Local Variables for this Form"

#End Region
#Region "Lock-Out Options and Other Menu Bar Item"

    ''' <summary>
    ''' Opens the 10-user purchase page only when ListUsers holds at most 10 entries; with 11 or
    ''' more it shows the message and returns. Unlike the activation handlers, it does not check
    ''' that a database is selected.
    ''' </summary>
    Private Sub MenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        If (ListUsers.Items.Count > 10) Then
            MsgBox("You have more than 10 users defined. A 10 user license will not work with this installation.")
            Exit Sub
        End If
        System.Diagnostics.Process.Start(Reseller_Pages.strReseller_Purchase_Page_10_Users)
    End Sub

    ''' <summary>
    ''' Activates a fixed 25-seat licence, overwriting whatever count UserRegistry5 held. It uses
    ''' product 104 and prime 743, the same values that the 10-seat activation and the add-10
    ''' handler set.
    ''' </summary>
    Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem36.Click
        Dim bolIsValidLicense As Boolean
        Dim strTempReg As String
        ' An empty database path stops activation before any licence manager property is changed.
        If (txtDatabase.Text.Length = 0) Then
            MsgBox("You must first select a database before activating the software.")
            Exit Sub
        End If
        ' Up to 25 entries pass. At 26 the handler returns without touching the licence manager.
        If (ListUsers.Items.Count > 25) Then
            MsgBox("The license you are trying to activate will ONLY work with databases with 25 users or less. Choose another option.")
            Exit Sub
        End If
        ' Every handler here that calls Enter_License first assigns these four values, so the call
        ' always runs with the parameters of the product just chosen.
        Our_License_Manager.varProductID = 104
        Our_License_Manager.varEncryptionWordString1 = "<LICENSE_104_ENCRYPTION_WORD_1>"
        Our_License_Manager.varEncryptionWordString2 = "<LICENSE_104_ENCRYPTION_WORD_2>"
        Our_License_Manager.varLicense_Prime_Number = 743
        Our_License_Manager.Enter_License()
        ' Any return value other than 2 leaves bolIsValidLicense False. M1 runs only on the valid
        ' path.
        If (Our_License_Manager.Is_License_Valid() = 2) Then
            bolIsValidLicense = True
            Call Our_License_Manager.M1()
        Else
            bolIsValidLicense = False
        End If
        ' Runs on both outcomes, after the validity check and before UserRegistry5 is written.
        Call Set_Registration_And_Encryption_Variables(29)
        If (bolIsValidLicense = True) Then
            ' The stored count is the encrypted string "25", and iMaxNumberOfUsers gets the same
            ' number, so the in-memory limit matches what was written.
            strTempReg = Our_License_Manager.VBarEncrypt("25")
            Our_License_Manager.UserRegistry5 = strTempReg
            iMaxNumberOfUsers = 25
            bolValidLicense = True
            bolTemporary_License = False
            ' Hides the registration and purchase menus, the evaluation text, the guarantee labels
            ' and the ribbon, so the form shows as licensed.
            Me.mnuRegistration.Visible = False
            Me.Purchase.Visible = False
            'Set Bottom Text Value back to FALSE...
            Me.TextEval.Visible = False
            Me.TextEval2.Visible = False
            ' The height is given in twips and converted for the screen. At 96 DPI there are 15
            ' twips per pixel, so 5500 twips gives about 367 pixels.
            frmMainInterface.Height = VB6.TwipsToPixelsY(5500)
            lblGuarantee.Visible = False
            lblGuarantee2.Visible = False
            Me.picRibbon.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the 25-user purchase page unless ListUsers holds 26 or more entries. No database check
    ''' is made.
    ''' </summary>
    Private Sub MenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        If (ListUsers.Items.Count > 25) Then
            MsgBox("You have more than 25 users defined. Please contact vendor.example for a custom version.")
            Exit Sub
        End If
        System.Diagnostics.Process.Start(Reseller_Pages.strReseller_Purchase_Page_25_Users)
    End Sub

    ''' <summary>
    ''' Activates a fixed 5-seat licence with product 921 and prime 311, the same values as the
    ''' add-5 handler. Like the other fixed activations, it overwrites the stored count and does not
    ''' add to it.
    ''' </summary>
    Private Sub MenuItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem34.Click
        '5 Users Active...
        Dim bolIsValidLicense As Boolean
        Dim strTempReg As String
        If (txtDatabase.Text.Length = 0) Then
            MsgBox("You must first select a database before activating the software.")
            Exit Sub
        End If
        ' Up to 5 entries pass. At 6 the handler returns before any licence manager property is
        ' set.
        If (ListUsers.Items.Count > 5) Then
            MsgBox("The license you are trying to activate will ONLY work with databases with 5 users or less. Choose another option.")
            Exit Sub
        End If
        Our_License_Manager.varProductID = 921
        Our_License_Manager.varEncryptionWordString1 = "<LICENSE_921_ENCRYPTION_WORD_1>"
        Our_License_Manager.varEncryptionWordString2 = "<LICENSE_921_ENCRYPTION_WORD_2>"
        Our_License_Manager.varLicense_Prime_Number = 311
        Our_License_Manager.Enter_License()
        ' Here M1 is called before bolIsValidLicense is set. The other handlers set the flag
        ' first, but nothing between the two steps reads the flag.
        If (Our_License_Manager.Is_License_Valid() = 2) Then
            Call Our_License_Manager.M1()
            bolIsValidLicense = True
        Else
            bolIsValidLicense = False
        End If
        ' Called whether or not the licence was valid, before the encrypted count is stored.
        Call Set_Registration_And_Encryption_Variables(29)
        If (bolIsValidLicense = True) Then
            ' The encrypted "5" replaces any earlier count. A user who had 10 seats would drop to
            ' 5 through this path.
            strTempReg = Our_License_Manager.VBarEncrypt("5")
            iMaxNumberOfUsers = 5
            Our_License_Manager.UserRegistry5 = strTempReg
            bolValidLicense = True
            bolTemporary_License = False
            mnuRegistration.Visible = False
            'Set Bottom Text Value back to FALSE...
            Me.Purchase.Visible = False

            TextEval.Visible = False
            TextEval2.Visible = False
            frmMainInterface.Height = VB6.TwipsToPixelsY(5500)
            lblGuarantee.Visible = False
            lblGuarantee2.Visible = False
            Me.picRibbon.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Activates a fixed 10-seat licence with product 104 and prime 743, and overwrites the stored
    ''' count.
    ''' </summary>
    Private Sub MenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem35.Click
        Dim bolIsValidLicense As Boolean
        Dim strTempReg As String
        If (txtDatabase.Text.Length = 0) Then
            MsgBox("You must first select a database before activating the software.")
            Exit Sub
        End If
        ' Up to 10 entries pass. At 11 the handler returns.
        If (ListUsers.Items.Count > 10) Then
            MsgBox("The license you are trying to activate will ONLY work with databases with 10 users or less. Choose another option.")
            Exit Sub
        End If
        Our_License_Manager.varProductID = 104
        Our_License_Manager.varEncryptionWordString1 = "<LICENSE_104_ENCRYPTION_WORD_1>"
        Our_License_Manager.varEncryptionWordString2 = "<LICENSE_104_ENCRYPTION_WORD_2>"
        Our_License_Manager.varLicense_Prime_Number = 743
        Our_License_Manager.Enter_License()
        If (Our_License_Manager.Is_License_Valid() = 2) Then
            bolIsValidLicense = True
            Call Our_License_Manager.M1()
        Else
            bolIsValidLicense = False
        End If
        Call Set_Registration_And_Encryption_Variables(29)
        If (bolIsValidLicense = True) Then
            ' Stores the encrypted "10" and sets iMaxNumberOfUsers to 10, whatever count was
            ' stored before.
            strTempReg = Our_License_Manager.VBarEncrypt("10")
            Our_License_Manager.UserRegistry5 = strTempReg
            iMaxNumberOfUsers = 10
            bolValidLicense = True
            bolTemporary_License = False
            mnuRegistration.Visible = False
            'Set Bottom Text Value back to FALSE...
            Me.Purchase.Visible = False
            TextEval.Visible = False
            TextEval2.Visible = False
            frmMainInterface.Height = VB6.TwipsToPixelsY(5500)
            lblGuarantee.Visible = False
            lblGuarantee2.Visible = False
            Me.picRibbon.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Adds 10 seats to the stored count. There is no database check and no ListUsers check. On an
    ''' invalid licence, the Else branch calls Set_Registration_And_Encryption_Variables(29) a
    ''' second time.
    ''' </summary>
    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        Dim strTempReg As String
        Dim iTemp As Integer
        Dim bolIsValidLicense As Boolean
        Our_License_Manager.varProductID = 104
        Our_License_Manager.varEncryptionWordString1 = "<LICENSE_104_ENCRYPTION_WORD_1>"
        Our_License_Manager.varEncryptionWordString2 = "<LICENSE_104_ENCRYPTION_WORD_2>"
        Our_License_Manager.varLicense_Prime_Number = 743
        Our_License_Manager.Enter_License()
        If (Our_License_Manager.Is_License_Valid() = 2) Then
            Call Our_License_Manager.M1()
            bolIsValidLicense = True
        Else
            bolIsValidLicense = False
        End If
        Call Set_Registration_And_Encryption_Variables(29)
        If (bolIsValidLicense = True) Then
            ' UserRegistry5 is read only after Set_Registration_And_Encryption_Variables(29) has
            ' run on this path.
            strTempReg = Our_License_Manager.UserRegistry5
            ' Under Option Strict Off, VBarDecrypt's result is converted implicitly to the Integer
            ' iTemp.
            iTemp = Our_License_Manager.VBarDecrypt(strTempReg)
            ' A decoded value of 495 is not added to; the count is set to just the 10 bought. For
            ' example, 495 becomes 10, while 5 becomes 15 in the Else branch.
            If (iTemp = 495) Then
                strTempReg = Our_License_Manager.VBarEncrypt("10")
                iMaxNumberOfUsers = 10
            Else
                iTemp = iTemp + 10
                ' Passes the Integer iTemp rather than a string literal. Option Strict Off allows
                ' the implicit conversion whatever parameter type VBarEncrypt takes.
                strTempReg = Our_License_Manager.VBarEncrypt(iTemp)
                iMaxNumberOfUsers = iTemp
            End If
            ' One assignment persists the new count for both branches, so the stored value and
            ' iMaxNumberOfUsers always agree after this handler succeeds.
            Our_License_Manager.UserRegistry5 = strTempReg
            bolValidLicense = True
            bolTemporary_License = False
            mnuRegistration.Visible = False
            'Set Bottom Text Value back to FALSE...
            Me.Purchase.Visible = False

            Me.TextEval.Visible = False
            TextEval2.Visible = False
            frmMainInterface.Height = VB6.TwipsToPixelsY(5500)
            lblGuarantee.Visible = False
            lblGuarantee2.Visible = False
            Me.picRibbon.Visible = False
        Else
            'Reset Encryption Keys
            Call Set_Registration_And_Encryption_Variables(29)
        End If
    End Sub

    ''' <summary>
    ''' Adds 25 seats using product 119 and prime 701, values no fixed activation here uses. A
    ''' stored count of 10 becomes 35, and a decoded 495 becomes 25.
    ''' </summary>
    Private Sub MenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem28.Click
        Dim strTempReg As String
        Dim iTemp As Integer
        Dim bolIsValidLicense As Boolean
        Our_License_Manager.varProductID = 119
        Our_License_Manager.varEncryptionWordString1 = "<LICENSE_119_ENCRYPTION_WORD_1>"
        Our_License_Manager.varEncryptionWordString2 = "<LICENSE_119_ENCRYPTION_WORD_2>"
        Our_License_Manager.varLicense_Prime_Number = 701
        Our_License_Manager.Enter_License()
        If (Our_License_Manager.Is_License_Valid() = 2) Then
            Call Our_License_Manager.M1()
            bolIsValidLicense = True
        Else
            bolIsValidLicense = False
        End If
        Call Set_Registration_And_Encryption_Variables(29)
        If (bolIsValidLicense = True) Then
            ' The current count is read after the reset call, as in the other add-seat handlers.
            strTempReg = Our_License_Manager.UserRegistry5
            iTemp = Our_License_Manager.VBarDecrypt(strTempReg)
            If (iTemp = 495) Then
                strTempReg = Our_License_Manager.VBarEncrypt("25")
                iMaxNumberOfUsers = 25
            Else
                ' Plain Integer addition with no upper limit, so repeated adds keep raising
                ' iMaxNumberOfUsers.
                iTemp = iTemp + 25
                strTempReg = Our_License_Manager.VBarEncrypt(iTemp)
                iMaxNumberOfUsers = iTemp
            End If
            Our_License_Manager.UserRegistry5 = strTempReg
            bolValidLicense = True
            bolTemporary_License = False
            mnuRegistration.Visible = False
            'Set Bottom Text Value back to FALSE...
            Me.Purchase.Visible = False
            TextEval.Visible = False
            TextEval2.Visible = False
            frmMainInterface.Height = VB6.TwipsToPixelsY(5500)
            lblGuarantee.Visible = False
            lblGuarantee2.Visible = False
            Me.picRibbon.Visible = False
        Else
            'Reset Encryption Keys
            Call Set_Registration_And_Encryption_Variables(29)
        End If
    End Sub

    ''' <summary>
    ''' Manual entry path for the 5-user tier. It applies the same database and user-count checks as
    ''' the automatic activation, then sets the heading and calls Manual_Enter_License. This handler
    ''' writes no seat count itself.
    ''' </summary>
    Private Sub MenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem37.Click
        If (txtDatabase.Text.Length = 0) Then
            MsgBox("You must first select a database before activating the software.")
            Exit Sub
        End If
        If (ListUsers.Items.Count > 5) Then
            MsgBox("The license you are trying to activate will ONLY work with databases with 5 users or less. Choose another option.")
            Exit Sub
        End If
        ' The heading is set before Manual_Enter_License is called, so that call runs with the
        ' tier chosen here.
        Our_License_Manager.varSoftwareHeading = "ACT-To-Outlook Professional 2007 Edition - 5 Users"
        Our_License_Manager.Manual_Enter_License()
    End Sub

    ''' <summary>
    ''' Manual entry for the 10-user tier. It blocks at 11 or more ListUsers entries, or when no
    ''' database is selected.
    ''' </summary>
    Private Sub MenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem38.Click
        If (txtDatabase.Text.Length = 0) Then
            MsgBox("You must first select a database before activating the software.")
            Exit Sub
        End If
        If (ListUsers.Items.Count > 10) Then
            MsgBox("The license you are trying to activate will ONLY work with databases with 10 users or less. Choose another option.")
            Exit Sub
        End If
        Our_License_Manager.varSoftwareHeading = "ACT-To-Outlook Professional 2007 Edition - 10 Users"
        Our_License_Manager.Manual_Enter_License()
    End Sub

    ''' <summary>
    ''' Manual entry for the 25-user tier. It blocks at 26 or more entries, or when no database is
    ''' selected.
    ''' </summary>
    Private Sub MenuItem39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem39.Click
        If (txtDatabase.Text.Length = 0) Then
            MsgBox("You must first select a database before activating the software.")
            Exit Sub
        End If
        If (ListUsers.Items.Count > 25) Then
            MsgBox("The license you are trying to activate will ONLY work with databases with 25 users or less. Choose another option.")
            Exit Sub
        End If
        Our_License_Manager.varSoftwareHeading = "ACT-To-Outlook Professional 2007 Edition - 25 Users"
        Our_License_Manager.Manual_Enter_License()
    End Sub

    ''' <summary>
    ''' Manual entry for adding 10 users. It makes no database or user-count check, unlike the
    ''' fixed-tier manual handlers.
    ''' </summary>
    Private Sub MenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem29.Click
        Our_License_Manager.varSoftwareHeading = "ACT-To-Outlook Professional 2007 Edition - Add 10 Users"
        Our_License_Manager.Manual_Enter_License()
    End Sub


    ''' <summary>
    ''' Opens the 5-user purchase page without checking the database or ListUsers.Items.Count,
    ''' unlike the 1, 10 and 25-user purchase handlers.
    ''' </summary>
    Private Sub MenuItem40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem40.Click
        System.Diagnostics.Process.Start(Reseller_Pages.strReseller_Purchase_Page_5_Users)
    End Sub

    ''' <summary>
    ''' Adds 5 seats with product 921 and prime 311. A stored 10 becomes 15, and a decoded 495
    ''' becomes 5. On failure, the reset call runs a second time in the Else branch.
    ''' </summary>
    Private Sub MenuItem41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem41.Click
        'Set the reg code here to decode with the Maximum_User option...
        'Try to decode it first...
        Dim strTempReg As String
        Dim iTemp As Integer
        Dim bolIsValidLicense As Boolean
        Our_License_Manager.varProductID = 921
        Our_License_Manager.varEncryptionWordString1 = "<LICENSE_921_ENCRYPTION_WORD_1>"
        Our_License_Manager.varEncryptionWordString2 = "<LICENSE_921_ENCRYPTION_WORD_2>"
        Our_License_Manager.varLicense_Prime_Number = 311
        Our_License_Manager.Enter_License()
        If (Our_License_Manager.Is_License_Valid() = 2) Then
            Call Our_License_Manager.M1()
            bolIsValidLicense = True
        Else
            bolIsValidLicense = False
        End If
        Call Set_Registration_And_Encryption_Variables(29)
        If (bolIsValidLicense = True) Then
            strTempReg = Our_License_Manager.UserRegistry5
            iTemp = Our_License_Manager.VBarDecrypt(strTempReg)
            ' 495 is the one decoded value that is replaced rather than increased.
            If (iTemp = 495) Then
                strTempReg = Our_License_Manager.VBarEncrypt("5")
                iMaxNumberOfUsers = 5
            Else
                ' The new total is both encrypted for storage and used as the in-memory limit.
                iTemp = iTemp + 5
                strTempReg = Our_License_Manager.VBarEncrypt(iTemp)
                iMaxNumberOfUsers = iTemp
            End If
            Our_License_Manager.UserRegistry5 = strTempReg
            bolValidLicense = True
            bolTemporary_License = False
            mnuRegistration.Visible = False
            'Set Bottom Text Value back to FALSE...
            Me.Purchase.Visible = False
            Me.TextEval.Visible = False
            TextEval2.Visible = False
            frmMainInterface.Height = VB6.TwipsToPixelsY(5500)
            lblGuarantee.Visible = False
            lblGuarantee2.Visible = False
            Me.picRibbon.Visible = False
        Else
            'Reset Encryption Keys
            Call Set_Registration_And_Encryption_Variables(29)
        End If
    End Sub

    ''' <summary>
    ''' Manual entry for adding 5 users, with no checks before Manual_Enter_License.
    ''' </summary>
    Private Sub MenuItem42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem42.Click
        Our_License_Manager.varSoftwareHeading = "ACT-To-Outlook Professional 2007 Edition - Add 5 Users"
        Our_License_Manager.Manual_Enter_License()
    End Sub

    ''' <summary>
    ''' Manual entry for adding 25 users, with no checks before Manual_Enter_License.
    ''' </summary>
    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        Our_License_Manager.varSoftwareHeading = "ACT-To-Outlook Professional 2007 Edition - Add 25 Users"
        Our_License_Manager.Manual_Enter_License()
    End Sub

    ''' <summary>
    ''' Manual entry for adding 1 user, with no checks before Manual_Enter_License.
    ''' </summary>
    Private Sub MenuItem48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem48.Click
        Our_License_Manager.varSoftwareHeading = "ACT-To-Outlook Professional 2007 Edition - Add 1 Users"
        Our_License_Manager.Manual_Enter_License()
    End Sub

    ''' <summary>
    ''' Adds 1 seat with product 834 and prime 199, and makes no database or user-count check. A
    ''' stored 5 becomes 6, and a decoded 495 becomes 1.
    ''' </summary>
    Private Sub MenuItem47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem47.Click
        'This routine will let you enable the reg code to work with 1 users
        Dim strTempReg As String
        Dim iTemp As Integer
        Dim bolIsValidLicense As Boolean
        Our_License_Manager.varProductID = 834
        Our_License_Manager.varEncryptionWordString1 = "<LICENSE_834_ENCRYPTION_WORD_1>"
        Our_License_Manager.varEncryptionWordString2 = "<LICENSE_834_ENCRYPTION_WORD_2>"
        Our_License_Manager.varLicense_Prime_Number = 199
        Our_License_Manager.Enter_License()
        If (Our_License_Manager.Is_License_Valid() = 2) Then
            Call Our_License_Manager.M1()
            bolIsValidLicense = True
        Else
            bolIsValidLicense = False
        End If
        Call Set_Registration_And_Encryption_Variables(29)
        If (bolIsValidLicense = True) Then
            strTempReg = Our_License_Manager.UserRegistry5
            iTemp = Our_License_Manager.VBarDecrypt(strTempReg)
            If (iTemp = 495) Then
                strTempReg = Our_License_Manager.VBarEncrypt("1")
                iMaxNumberOfUsers = 1
            Else
                ' Increments the stored count by one, so each successful run raises the limit by
                ' exactly one.
                iTemp = iTemp + 1
                strTempReg = Our_License_Manager.VBarEncrypt(iTemp)
                iMaxNumberOfUsers = iTemp
            End If
            Our_License_Manager.UserRegistry5 = strTempReg
            bolValidLicense = True
            bolTemporary_License = False
            mnuRegistration.Visible = False
            'Set Bottom Text Value back to FALSE...
            Me.Purchase.Visible = False
            TextEval.Visible = False
            TextEval2.Visible = False
            frmMainInterface.Height = VB6.TwipsToPixelsY(5500)
            lblGuarantee.Visible = False
            lblGuarantee2.Visible = False
            Me.picRibbon.Visible = False
        Else
            'Reset Encryption Keys
            Call Set_Registration_And_Encryption_Variables(29)
        End If
    End Sub

    ''' <summary>
    ''' The 1-user activation. After the database and user-count checks it uses the add path rather
    ''' than overwriting. A decoded 495 becomes 1, but any other stored count is increased by 1, so
    ''' a stored 5 becomes 6.
    ''' </summary>
    Private Sub MenuItem44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem44.Click
        'This routine will let you enable the reg code to work with 1 users
        Dim strTempReg As String
        Dim iTemp As Integer
        Dim bolIsValidLicense As Boolean
        If (txtDatabase.Text.Length = 0) Then
            MsgBox("You must first select a database before activating the software.")
            Exit Sub
        End If
        ' Zero or one ListUsers entry passes. At 2 the handler returns before the licence manager
        ' is touched.
        If (ListUsers.Items.Count > 1) Then
            MsgBox("The license you are trying to activate will ONLY work with databases with 1 user or less. Choose another option.")
            Exit Sub
        End If
        Our_License_Manager.varProductID = 834
        Our_License_Manager.varEncryptionWordString1 = "<LICENSE_834_ENCRYPTION_WORD_1>"
        Our_License_Manager.varEncryptionWordString2 = "<LICENSE_834_ENCRYPTION_WORD_2>"
        Our_License_Manager.varLicense_Prime_Number = 199
        Our_License_Manager.Enter_License()
        If (Our_License_Manager.Is_License_Valid() = 2) Then
            Call Our_License_Manager.M1()
            bolIsValidLicense = True
        Else
            bolIsValidLicense = False
        End If
        Call Set_Registration_And_Encryption_Variables(29)
        If (bolIsValidLicense = True) Then
            strTempReg = Our_License_Manager.UserRegistry5
            ' The decoded value decides between the two branches below, as in the add-seat
            ' handlers.
            iTemp = Our_License_Manager.VBarDecrypt(strTempReg)
            If (iTemp = 495) Then
                strTempReg = Our_License_Manager.VBarEncrypt("1")
                iMaxNumberOfUsers = 1
            Else
                iTemp = iTemp + 1
                strTempReg = Our_License_Manager.VBarEncrypt(iTemp)
                iMaxNumberOfUsers = iTemp
            End If
            Our_License_Manager.UserRegistry5 = strTempReg
            bolValidLicense = True
            bolTemporary_License = False
            mnuRegistration.Visible = False

            'Set Bottom Text Value back to FALSE...
            Me.Purchase.Visible = False
            Me.TextEval.Visible = False
            TextEval2.Visible = False
            frmMainInterface.Height = VB6.TwipsToPixelsY(5500)
            lblGuarantee.Visible = False
            lblGuarantee2.Visible = False
            Me.picRibbon.Visible = False
        Else
            'Reset Encryption Keys
            Call Set_Registration_And_Encryption_Variables(29)
        End If
    End Sub

    ''' <summary>
    ''' Manual entry for the 1-user tier, with the same database and single-entry checks as the
    ''' automatic 1-user activation.
    ''' </summary>
    Private Sub MenuItem45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem45.Click
        If (txtDatabase.Text.Length = 0) Then
            MsgBox("You must first select a database before activating the software.")
            Exit Sub
        End If
        If (ListUsers.Items.Count > 1) Then
            MsgBox("The license you are trying to activate will ONLY work with databases with 1 user or less. Choose another option.")
            Exit Sub
        End If
        Our_License_Manager.varSoftwareHeading = "ACT-To-Outlook Professional 2007 Edition - 1 User"
        Our_License_Manager.Manual_Enter_License()
    End Sub

    ''' <summary>
    ''' The 1-user purchase page is opened only when a database is selected and ListUsers holds at
    ''' most one entry. This is the only purchase handler that checks the database.
    ''' </summary>
    Private Sub MenuItem43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem43.Click
        If (txtDatabase.Text.Length = 0) Then
            MsgBox("You must first select a database before activating the software.")
            Exit Sub
        End If
        If (ListUsers.Items.Count > 1) Then
            MsgBox("You have more than 1 user defined. A 1-user license will not work with this installation.")
            Exit Sub
        End If
        System.Diagnostics.Process.Start(Reseller_Pages.strReseller_Purchase_Page_1_Users)
    End Sub

    ''' <summary>
    ''' Opens the same 1-user purchase page as MenuItem43, but with no database or user-count check.
    ''' </summary>
    Private Sub MenuItem46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem46.Click
        System.Diagnostics.Process.Start(Reseller_Pages.strReseller_Purchase_Page_1_Users)
    End Sub
#End Region

    ''' <summary>
    ''' Opens frmRetrieveUserFields as a modal dialog, so this handler returns only after that form
    ''' is closed.
    ''' </summary>
    Private Sub RetrieveProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetrieveProperty.Click

        'This retrieves all the users information from ACT so that they can get a list of all possible user fields a user has defined for connections to Outlook.
        Dim x As New frmRetrieveUserFields
        x.ShowDialog()

    End Sub

    ''' <summary>
    ''' Keeps exactly one item drawn as selected: the earlier item goes back to black on white, then
    ''' the newly selected item is shown white on blue.
    ''' </summary>
    Private Sub ListFieldsToConvert_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListFieldsToConvert.SelectedIndexChanged
        ' When the selection becomes empty, SelectedItems(0) throws, and control jumps to Err_,
        ' which ends the handler. The earlier item has already been reset at that point, but
        ' Current_Field_To_Convert still refers to it.
        On Error GoTo Err_
        ' On the first selection there is no earlier item to reset.
        If Not Current_Field_To_Convert Is Nothing Then

            Current_Field_To_Convert.ForeColor = Color.Black
            Current_Field_To_Convert.BackColor = Color.White

        End If

        ' Only the first selected item is tracked; any further selected items are ignored.
        Current_Field_To_Convert = ListFieldsToConvert.SelectedItems(0)

        Current_Field_To_Convert.ForeColor = Color.White
        Current_Field_To_Convert.BackColor = Color.Blue

Err_:

    End Sub

    Private Sub RetrieveProperty_ControlAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles RetrieveProperty.ControlAdded


    End Sub

    Private Sub txtContactFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContactFolder.TextChanged

    End Sub

    Private Sub txtACTUserPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtACTUserPassword.TextChanged


        ' While bolFirstTimeUp is True, edits to the password box leave bolUserSettingsChanged
        ' alone. Once it is False, any text change marks the settings as changed.
        If bolFirstTimeUp = False Then bolUserSettingsChanged = True

    End Sub
End Class
