' Runs a licence activation dialog around the shared reg object. On load it fills the name,
' e-mail, key and proxy fields from reg, asks reg.CheckUpdateUserCor whether the product is
' activated, and passes that to SoftwareAttivato, which switches the visible controls and saves
' the activation data through reg. The activate, deactivate and Enter-key paths copy field values
' into reg, call into it, then re-run CheckUpdateUserCor and SoftwareAttivato so the form reflects
' reg's new state. Load and most handlers use reg, so it must be assigned before the form loads.
' WindowM tracks whether the form is at its short or tall height, which shows or hides the proxy
' fields.
Imports DYNAMIC
Namespace Global.RenbeRel
Partial Class FRM_ACTIVATION

    ''' <summary>
    ''' True while the form is at the tall 620-unit height and False at 500; PushButton1_Click reads
    ''' it to decide which way to toggle.
    ''' </summary>
    Public WindowM As Boolean
    ''' <summary>
    ''' Nothing in this class creates it, so it must be set before Load runs.
    ''' </summary>
    Public reg As Class_WPActivation

    ''' <summary>
    ''' SoftwareAttivato puts whichever of ImageOpen or ImageClose it shows at this spot, so both
    ''' occupy the same place.
    ''' </summary>
    Const PosImageTop As Short = 90
    Const PosImageLeft As Short = 25
    ''' <summary>
    ''' Chooses the licence page address in LinkLabel1_LinkClicked and is passed to Translate at
    ''' load.
    ''' </summary>
    Public Language As String
    Public Res_Activate As String
    Public Res_NonActivate As String


    Private Sub AlphaImgCtl1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AlphaImgCtl1.Click
        reg.settingDelete()
    End Sub


    ''' <summary>
    ''' If IsWebConnected succeeds, returns a fixed prefix plus the text it wrote into RetVal;
    ''' otherwise returns a fixed message. On an error, the description is shown and execution
    ''' resumes at the next statement.
    ''' </summary>
    Private Function InternetConnection() As String

        Dim RetVal As String = ""
        Dim net As Class_WPActivation

        On Error GoTo errHandler

        net = New Class_WPActivation

        ' RetVal is passed ByRef, so the prefix is joined to whatever IsWebConnected wrote into
        ' it.
        If net.IsWebConnected(RetVal) Then
            RetVal = ax.ir(117498) & RetVal
        Else
            RetVal = ax.ir(117535)
        End If

        InternetConnection = RetVal

        Exit Function

errHandler:

        Dim Message As String = Err.Description

        MessageBox.Show(Message, "",
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
        Resume Next

        InternetConnection = RetVal
    End Function

    Private Sub Image1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub ImgRegCloseWindow_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ImgRegCloseWindow.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs reg.CheckUpdates under a wait cursor, re-reads the activation state, then shows the
    ''' result and reg's update properties in one message box.
    ''' </summary>
    Private Sub btnCgeckUpdates_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCgeckUpdates.Click

        Me.Cursor = Cursors.WaitCursor
        Call reg.CheckUpdates()
        Me.Cursor = Cursors.Default
        Dim SuccessUpdate As Short
        Dim FileExists As Boolean
        Dim CanUpdate As Boolean
        Call reg.CheckUpdateUserCor("", SuccessUpdate, FileExists, CanUpdate)
        ' SuccessUpdate = 1 picks one label and any other value picks the alternative; each
        ' following group is a caption, a reg value and the same separator.
        Dim strMessageToShow As String = ax.ir(117613) & IIf(SuccessUpdate = 1, ax.ir(117625), ax.ir(117623)) & ax.ir(117621) _
                                        & ax.ir(117618) & CStr(reg.UpdateAvailable) & ax.ir(117621) _
                                        & ax.ir(117654) & reg.UpdateVersion & ax.ir(117621) _
                                        & ax.ir(117664) & CStr(reg.UserCanUpdate) & ax.ir(117621) _
                                        & ax.ir(117703) & reg.UpdateVersionForUser & ax.ir(117621) _
                                        & ax.ir(117733) & reg.UpdateLinkExe & ax.ir(117621)

        MessageBox.Show(strMessageToShow, "",
                        MessageBoxButtons.OK, MessageBoxIcon.None)
    End Sub

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the non-activated layout, which also saves the activation data, starts trial mode with
    ''' False, then closes.
    ''' </summary>
    Private Sub BtnTrial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnTrial.Click
        TbLicense.Text = ax.ir(117059)

        Call SoftwareAttivato(False)

        Call reg.VersioneTrial(False)
        Me.Close()
    End Sub

    Private Sub FRM_ACTIVANION_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Dpi scaling matches the DPI-based LogicalToDeviceUnits used for the heights below.
        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi

        BtnActive.Enabled = False
        LmblLogActivation.Text = ""
        ImageClose.Visible = False
        ImageOpen.Visible = False

        'Username

        If Len(reg.NameUser) > 0 Then
            TBNameUser.Text = reg.NameUser
        Else
            ' With no stored name, the logon name of the current user is offered.
            TBNameUser.Text = Environment.UserName
        End If


        If Len(reg.Email) > 0 Then
            TbEmail.Text = reg.Email
        Else
            TbEmail.Text = ""
        End If

        If Len(reg.ActivationCode) > 0 Then
            TbLicense.Text = reg.ActivationCode
        Else
            TbLicense.Text = ""
        End If

        'PROXY
        Dim PrxEnabled As Short
        Dim PrxAdress As String = ""
        Dim PrxPort As String = ""
        Dim PrxUser As String = ""
        Dim PrxPassword As String = ""

        ' ProxyGet returns all five values through ByRef arguments.
        Call reg.ProxyGet(PrxEnabled, PrxAdress, PrxPort, PrxUser, PrxPassword)

        ' The Short is converted to CheckState, so 0, 1 and 2 map to Unchecked, Checked and
        ' Indeterminate.
        ChkProxy.CheckState = PrxEnabled

        TBProxyAdress.Text = PrxAdress
        TBProxyPort.Text = PrxPort
        TBProxyUser.Text = PrxUser

        TBProxyPassword.Text = PrxPassword

        ' ******************************************************

        Dim SuccessUpdate As Short
        Dim FileExists As Boolean
        Dim CanUpdate As Boolean
        ' Only SuccessUpdate = 1 counts as activated; FileExists and CanUpdate are filled but not
        ' read here.
        Call reg.CheckUpdateUserCor("", SuccessUpdate, FileExists, CanUpdate)

        Call SoftwareAttivato(IIf(SuccessUpdate = 1, True, False))

        Call Translate(Language)

        ' Runs after Translate so reg's trial caption replaces the translated one.
        BtnTrial.Text = reg.TextTrial

        ' Lets pending paint messages run so the updated controls draw before Load finishes.
        Application.DoEvents()

        ' Only a licence with a positive duration replaces the key caption set by Translate with a
        ' line showing the duration and reg's expiration date.
        If reg.Duration > 0 Then
            LblLicensekey.Text = Lr(15, ax.ir(117077)) & ax.ir(117095) & reg.Duration & ax.ir(117111) & ax.ir(117109) & ax.ir(117111) _
                                 & ax.ir(117104) & ax.ir(118347) & reg.ExpirationDateReturnedActivation
        End If
        Dim sProdVersion = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).ProductVersion

        Dim sBase = ax.ir(118461) & sProdVersion

        LabelInfoX.Text = sBase
        LabelInfoX.Text = ax.ir(118472)

        ' Starts short; calling ChkProxy_CheckStateChanged directly enlarges the form if the
        ' stored proxy is checked and writes the proxy values back to reg.
        Me.Height = Me.LogicalToDeviceUnits(500)
        WindowM = False
        Me.ChkProxy_CheckStateChanged(Me.ChkProxy, New System.EventArgs())


    End Sub

    ''' <summary>
    ''' Hides both state images, then places one of them. Activated shows the registered image,
    ''' enables deactivation, checks the licence box and shows Close instead of Trial; otherwise the
    ''' reverse. Either way, reg.SalvaDatiAttivazione runs, so each refresh also saves.
    ''' </summary>
    Public Sub SoftwareAttivato(ByRef attivato As Boolean)

        ImageOpen.Visible = False
        ImageClose.Visible = False

        If attivato Then

            ImageOpen.Top = PosImageTop
            ImageOpen.Left = PosImageLeft
            ImageOpen.Visible = True

            ImgReg1.Image = ImgRegOk.Image()

            ImgReg1.Visible = True
            BtnDeActive.Enabled = True
            ' If the value changes, this raises CheckBox1_CheckedChanged, which sets
            ' BtnActive.Enabled to the same value assigned below.
            CB_Licenza.Checked = True


            BtnActive.Enabled = True
            BtnTrial.Visible = False
            btnClose.Visible = True

        Else

            ImageClose.Top = PosImageTop
            ImageClose.Left = PosImageLeft
            ImageClose.Visible = True

            ImgReg1.Visible = False
            BtnDeActive.Enabled = False

            CB_Licenza.Checked = False
            BtnActive.Enabled = False
            BtnTrial.Visible = True
            btnClose.Visible = False

        End If
        reg.SalvaDatiAttivazione()
    End Sub

    Public Sub Translate(ByRef Lingua As String)


        ' Puts btnClose on BtnTrial's position, since SoftwareAttivato shows only one of the two
        ' at a time.
        btnClose.Top = Me.BtnTrial.Top

        btnClose.Left = Me.BtnTrial.Left

        ' Lr takes a resource number and a default text.
        LabelName.Text = Lr(10, ax.ir(118483)) 'USERNAME

        Res_Activate = Lr(11, ax.ir(118497))

        Res_NonActivate = Lr(12, ax.ir(118518))

        LblActivation.Text = Lr(13, ax.ir(127625)) 'ACTIVATION

        LblMessage1.Text = Lr(14, ax.ir(127645)) 'Message1

        LblLicensekey.Text = Lr(15, ax.ir(127804)) 'LICENSEKEY


        LblNota.Text = Lr(16, ax.ir(127809)) 'Nota

        BtnActive.Text = Lr(17, ax.ir(127082))

        BtnDeActive.Text = Lr(18, ax.ir(127100))

        BtnTrial.Text = Lr(19, ax.ir(127126))

        btnClose.Text = Lr(20, ax.ir(127149))

        LL_Licenza.Text = Lr(69, ax.ir(127182))

    End Sub

    ''' <summary>
    ''' Toggles between 500 and 620 logical units; a checked proxy box then forces the tall state.
    ''' For example, tall with the proxy checked goes to 500 and then straight back to 620.
    ''' </summary>
    Private Sub PushButton1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PushButton1.Click

        If WindowM Then
            Me.Height = Me.LogicalToDeviceUnits(500)
            WindowM = False
        Else

            Me.Height = Me.LogicalToDeviceUnits(620)
            WindowM = True
        End If

        If Me.ChkProxy.CheckState = CheckState.Checked Then

            Me.Height = Me.LogicalToDeviceUnits(620)
            WindowM = True

        End If

    End Sub

    Private Sub TbLicense_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TbLicense.Enter
        ' Selects the whole key so that typing replaces it.
        TbLicense.SelectionStart() = 0
        TbLicense.SelectionLength() = Len(TbLicense.Text)
    End Sub

    Private Sub TbLicense_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TbLicense.KeyPress
        ' KeyDown, which fires before KeyPress, has already run BtnActive_Click for this Enter
        ' key.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            ' The key is compared trimmed and upper-cased against two fixed texts; a match stores
            ' name and e-mail and runs reg.ActivationAssembly before the usual refresh.
            If UCase(Trim(TbLicense.Text)) = ax.ir(127247) _
                    Or UCase(Trim(TbLicense.Text)) = ax.ir(127236) _
                Then
                reg.NameUser = TBNameUser.Text
                reg.Email = TbEmail.Text
                reg.ActivationAssembly()
                Dim SuccessUpdate As Short
                Dim FileExists As Boolean
                Dim CanUpdate As Boolean
                Call reg.CheckUpdateUserCor("", SuccessUpdate, FileExists, CanUpdate)

                Call SoftwareAttivato(IIf(SuccessUpdate = 1, True, False))

                ' Set after the refresh, so it overrides the state SoftwareAttivato just applied.
                BtnActive.Enabled = False

            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub TBNameUser_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles TBNameUser.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        ' Stores the name whenever the box validates; Cancel is read and written back unchanged,
        ' so focus is never held.
        reg.NameUser = TBNameUser.Text

        eventArgs.Cancel = Cancel
    End Sub



    ''' <summary>
    ''' Picks a licence page by Language, with a default for any other value. If opening it throws,
    ''' a second fixed address is tried, and an error box appears only when both fail.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LL_Licenza.LinkClicked
        Dim url As String
        Select Case Language
            Case ax.ir(127234)
                url = ax.ir(128794)
            Case ax.ir(127263)
                url = ax.ir(128861)
            Case ax.ir(128797)
                url = ax.ir(128925)
            Case Else
                url = ax.ir(128037)
        End Select

        Try
            ' With UseShellExecute the shell opens the address in the default handler instead of
            ' running it as a program file.
            Process.Start(New ProcessStartInfo(url) With {.UseShellExecute = True})
        Catch
            Try
                Process.Start(New ProcessStartInfo(ax.ir(128101)) With {.UseShellExecute = True})
            Catch ex As Exception
                MessageBox.Show(ax.ir(128137) & ex.Message,
                    ax.ir(128172), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Try
    End Sub


    ' Mono's Windows Forms lacks Control.LogicalToDeviceUnits: the same scaling by the screen DPI.
    Private Shadows Function LogicalToDeviceUnits(ByVal value As Integer) As Integer
        Using g = CreateGraphics()
            ' Pixels = value × DpiY / 96, so 500 becomes 625 at 120 DPI and stays 500 at 96.
            Return CInt(value * g.DpiY / 96)
        End Using
    End Function

    ' Wired by AddHandler in New. Sends the form's data to the licence server, then shows the state.
    Private Sub BtnActive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' ActivationAlwaysCheck receives reg itself, so the field values must be stored first; the
        ' e-mail and key are trimmed but the name is not.
        reg.NameUser = TBNameUser.Text
        reg.Email = Trim(TbEmail.Text)
        reg.ActivationCode = Trim(TbLicense.Text)
        ' CheckState converts to 0, 1 or 2, the same Short form ProxyGet returns at load.
        Call reg.ProxySet(CShort(ChkProxy.CheckState), TBProxyAdress.Text, TBProxyPort.Text, TBProxyUser.Text, TBProxyPassword.Text)
        Me.Cursor = Cursors.WaitCursor
        Call reg.ActivationAlwaysCheck(reg)
        Me.Cursor = Cursors.Default
        Dim SuccessUpdate As Short
        Dim FileExists As Boolean
        Dim CanUpdate As Boolean
        ' The displayed state is re-read from reg rather than taken from the activation call.
        Call reg.CheckUpdateUserCor("", SuccessUpdate, FileExists, CanUpdate)
        Call SoftwareAttivato(IIf(SuccessUpdate = 1, True, False))
    End Sub

    ' Wired by AddHandler in New.
    Private Sub BtnDeActive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Me.Cursor = Cursors.WaitCursor
        ' After deactivation, the same re-read and refresh decide which layout is shown.
        Call reg.DeActivate()
        Me.Cursor = Cursors.Default
        Dim SuccessUpdate As Short
        Dim FileExists As Boolean
        Dim CanUpdate As Boolean
        Call reg.CheckUpdateUserCor("", SuccessUpdate, FileExists, CanUpdate)
        Call SoftwareAttivato(IIf(SuccessUpdate = 1, True, False))
    End Sub

    ' Wired by AddHandler in New. A checked box keeps the proxy fields in view; the state and the
    ' fields are stored for the licence requests.
    Private Sub ChkProxy_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If ChkProxy.CheckState = CheckState.Checked Then
            Me.Height = Me.LogicalToDeviceUnits(620)
            WindowM = True
        End If
        ' Stores the proxy data on every change, including unchecking; unchecking does not shrink
        ' the form.
        Call reg.ProxySet(CShort(ChkProxy.CheckState), TBProxyAdress.Text, TBProxyPort.Text, TBProxyUser.Text, TBProxyPassword.Text)
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CB_Licenza.CheckedChanged
        ' The licence box gates the activate button.
        BtnActive.Enabled = CB_Licenza.Checked
    End Sub
    Private Sub ImgReg1_Click(sender As Object, e As EventArgs) Handles ImgReg1.Click
        ' Passes True, whereas BtnTrial passes False.
        reg.VersioneTrial(True)
    End Sub

    Private Sub TbLicense_KeyDown(sender As Object, e As KeyEventArgs) Handles TbLicense.KeyDown
        Try
            ' Enter runs the full activation path; any exception from it is caught here.
            If e.KeyCode = Keys.Enter Then
                BtnActive_Click(BtnActive, System.EventArgs.Empty)
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
