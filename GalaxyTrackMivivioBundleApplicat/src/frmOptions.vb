' Lets the user view and edit the application's stored configuration: plant, line, product family,
' SKU, endpoint name, IP addresses, logging, message timeout, bundle tag count, tamp delay and the
' options password. OnLoad binds the combo boxes to tables of the shared GalaxyTrack dataset,
' builds the validator, then calls LoadSku and LoadControls to fill the controls from
' App.Configuration. OK runs ValidateEntries and then SaveData, which copies the controls back and
' writes the configuration once. The menu buttons and tab pages are paired by name, so
' "btnGeneral" goes with "tabGeneral". The _frmGettingInitialized flag keeps the product family
' handler from acting while the form is loading.
Option Explicit On
Option Infer Off
Option Strict Off
Imports RenleTro
Imports RenleTro.Logger
Imports RenleTro.RFID.EPCglobal
Imports RenleTro.Windows.Forms


Public Class frmOptions

#Region " Fields "
    ' ----------
    ' Variables
    ' ----------
    Private _validator As RenleTro.Windows.Forms.FormValidator
    ''' <summary>
    ''' Holds the tab shown most recently, so SelectTab can skip a tab that is already current.
    ''' </summary>
    Private _LastTab As System.Windows.Forms.TabPage = Nothing
    ''' <summary>
    ''' When True, every tab page is disabled in OnLoad, which also disables the controls on it.
    ''' </summary>
    Private _ViewOnly As Boolean = False
    ''' <summary>
    ''' Holds copies of the product rows for the configured family; the SKU combo is bound to this
    ''' table, not to the shared one.
    ''' </summary>
    Private _Products As New dsGalaxyTrack.tblProductsDataTable
    ''' <summary>
    ''' Set True in OnLoad and cleared at the end of LoadControls. While it is True, selection
    ''' changes in the product family combo raised by binding and preselection neither write the
    ''' configuration nor rebuild the SKU list.
    ''' </summary>
    Private _frmGettingInitialized As Boolean = False
#End Region

#Region " Constructors "
    Public Sub New(ByVal ViewOnly As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _ViewOnly = ViewOnly


    End Sub
#End Region

#Region " Overriden Methods "

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        MyBase.OnLoad(e)

        ' This must be set before the combo DataSource assignments below, because binding raises
        ' SelectedIndexChanged.
        _frmGettingInitialized = True

        lblVersion.Text = String.Format(lblVersion.Tag.ToString, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)

        For Each ctl As Control In tbcPanels.TabPages
            ctl.Enabled = Not (_ViewOnly)
        Next

        ' Cleared so that the first SelectTab call below is not skipped as a repeat.
        _LastTab = Nothing

        'Init Buttons state
        SetSeclectedButton(btnGeneral)

        'Init Tabs
        SelectTab(btnGeneral)

        'Init plant
        cboPlant.DataSource = GlobalsFunctions.GalaxyTrackDataSet.tblPlants
        cboPlant.DisplayMember = GlobalsFunctions.colPlantName
        cboPlant.ValueMember = GlobalsFunctions.colPlantValue

        'Init line
        cboLine.DataSource = GlobalsFunctions.GalaxyTrackDataSet.tblLines
        cboLine.DisplayMember = GlobalsFunctions.colPlantName
        cboLine.ValueMember = GlobalsFunctions.colPlantValue

        'Init prod family
        cboProductFamily.DisplayMember = GlobalsFunctions.colPlantName
        cboProductFamily.ValueMember = GlobalsFunctions.colPlantValue
        cboProductFamily.DataSource = GlobalsFunctions.GalaxyTrackDataSet.tblProductFamily

        'Init Description
        lblSKUDescription.Text = App.Configuration.ProductDesc

        'Init validator
        _validator = New RenleTro.Windows.Forms.FormValidator
        ' When the validator moves focus to a control, the tab page that holds it is brought to
        ' the front.
        AddHandler _validator.MovingFocusToControl, AddressOf mValidator_MovingFocusToControl

        ' LoadSku has to fill cboSKU before LoadControls searches its items for the stored SKU.
        LoadSku()

        'Init other controls
        LoadControls()

    End Sub
#End Region

#Region " Component's Events "

    Private Sub btnSetNewPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetNewPassword.Click

        ' The entered password is hashed with HMAC-SHA256 under a fixed key, and the Base64 result
        ' is compared with the stored InstalledResourceCode. Only the hash is ever kept.
        If RenleTro.Utility.Security.EncryptStringHMACSHA256AsBase64(txtCurrentPassword.Text, "<HMAC-KEY-PLACEHOLDER>") = App.Configuration.InstalledResourceCode Then
            If txtNewPassword1.Text = txtNewPassword2.Text Then
                ' The new hash is written at once, so the change stands whether the dialog later
                ' ends with OK or Cancel.
                App.Configuration.InstalledResourceCode = RenleTro.Utility.Security.EncryptStringHMACSHA256AsBase64(txtNewPassword1.Text, "<HMAC-KEY-PLACEHOLDER>")
                App.Configuration.Write()
                txtCurrentPassword.Text = Nothing
                txtNewPassword1.Text = Nothing
                txtNewPassword2.Text = Nothing
            Else
                RenleTro.Windows.Forms.BigMessageBox.Show("The entered password was not confirmed.", "Security", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions))
            End If
        Else
            RenleTro.Windows.Forms.BigMessageBox.Show("The current password is incorrect.", "Security", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions))
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' On failure the form stays open; ValidateEntries has already shown the message and
        ' focused the field.
        If ValidateEntries() Then
            SaveData()
            DialogResult = System.Windows.Forms.DialogResult.OK
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    Public Sub mValidator_MovingFocusToControl(ByVal Ctrl As System.Windows.Forms.Control)

        ' If the control's parent is not a TabPage, for example when it sits inside a panel,
        ' TryCast returns Nothing and SelectTab does nothing.
        SelectTab(TryCast(Ctrl.Parent, TabPage))

    End Sub

#End Region

#Region " Private Methods "

    Private Sub LoadControls()

        Dim pos As Integer

        Try

            ' Each text box is registered with the validator together with its configured value;
            ' the IsControlValid checks in ValidateEntries rely on these registrations.
            _validator.AddNotBlank(txtCoreEndPointName, App.Configuration.CoreEndPointName)
            _validator.AddIPAddress(txtApplicatorIPAddr, App.Configuration.PrinterIPAddress)
            _validator.AddIPAddress(txtIOIPAddr, App.Configuration.G400IPAddress)

            ' A configured value outside the control's Minimum..Maximum range throws. The Catch
            ' then logs it, and the steps that follow do not run.
            nudMsgTimeOut.Value = App.Configuration.MessageTimeOut_Seconds

            cbEnableVerboseLogging.Checked = App.Configuration.VerboseLoggingEnabled

            ' pos counts items as it goes, so it equals the index of the current item; a match on
            ' the third item sets SelectedIndex to 2.
            pos = 0
            For Each dr As Object In cboPlant.Items
                ' Items are DataRowView objects, reached late bound. A match needs the stored code
                ' to equal the TableDescription column; with no match the binding's default selection
                ' stays.
                If dr.Row.TableDescription = App.Configuration.PlantCode Then
                    cboPlant.SelectedIndex = pos
                    Exit For
                End If
                pos += 1
            Next

            pos = 0
            For Each dr As Object In cboLine.Items
                If dr.Row.TableDescription = App.Configuration.LineCode Then
                    cboLine.SelectedIndex = pos
                    Exit For
                End If
                pos += 1
            Next

            pos = 0
            For Each dr As Object In cboProductFamily.Items
                If dr.Row.TableDescription = App.Configuration.ProductFamily Then
                    cboProductFamily.SelectedIndex = pos
                    Exit For
                End If
                pos += 1
            Next

            pos = 0
            For Each dr As Object In cboSKU.Items
                ' SKUs are matched on the SKU column. The description is taken from the matched
                ' row and replaces the one LoadSku set.
                If dr.Row.SKU = App.Configuration.SKUCode Then
                    cboSKU.SelectedIndex = pos
                    lblSKUDescription.Text = CStr(dr.Row.ProductDescription)
                    Exit For
                End If
                pos += 1
            Next

            nudTagOnBundle.Value = App.Configuration.TagOnBundle

            nudTampDelay.Value = App.Configuration.TampDelay

            ' Cleared only after every preselection is done, so the family changes made by the
            ' user from here on are acted on.
            _frmGettingInitialized = False

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Error loading Options: {0}", {ex.Message & vbCrLf & vbCrLf & ex.ToString()})
        End Try



    End Sub

    Private Sub LoadSku()

        Try

            ' With no family value configured, _Products is left as it was, which is empty on the
            ' first load.
            If Not String.IsNullOrEmpty(App.Configuration.ProductFamilyValue) Then

                ' Cleared first so that reloading for another family does not add to rows left
                ' from the previous one.
                _Products.Clear()

                For Each D As dsGalaxyTrack.tblProductsRow In GlobalsFunctions.GalaxyTrackDataSet.tblProducts.Rows
                    If D.ProductFamily = App.Configuration.ProductFamilyValue Then
                        ' ImportRow copies the row into _Products; the shared table is not
                        ' changed.
                        _Products.ImportRow(D)
                    End If
                Next

                ' AcceptChanges marks the imported rows as unchanged.
                _Products.AcceptChanges()

            End If

            'Init SKU
            cboSKU.DataSource = _Products
            cboSKU.DisplayMember = GlobalsFunctions.colProductSKU
            cboSKU.ValueMember = GlobalsFunctions.colProductGTIN
            ' This selects the first SKU. On an empty list the assignment throws, and the Catch
            ' logs the error.
            cboSKU.SelectedIndex = 0

            'Init Description
            cboSKU_SelectedIndexChanged(Nothing, Nothing)

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "Error loading Options: {0}", {ex.Message & vbCrLf & vbCrLf & ex.ToString()})
        End Try


    End Sub

    ''' <summary>
    ''' The checks run in a fixed order and stop at the first failure, so each click shows at most
    ''' one message. All three fields are on the "tabComponets" page.
    ''' </summary>
    Private Function ValidateEntries() As Boolean

        Dim Valid As Boolean = False

        If Not _validator.IsControlValid(txtCoreEndPointName) Then
            RenleTro.Windows.Forms.BigMessageBox.Show("Please enter a name for this Applicator.", "Options", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions))
            tbcPanels.SelectedTab = tbcPanels.TabPages("tabComponets")
            txtCoreEndPointName.Select()
        ElseIf Not _validator.IsControlValid(txtApplicatorIPAddr) Then
            RenleTro.Windows.Forms.BigMessageBox.Show("Please enter the Applicator's Controller IP Address.", "Options", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions))
            tbcPanels.SelectedTab = tbcPanels.TabPages("tabComponets")
            txtApplicatorIPAddr.Select()
        ElseIf Not _validator.IsControlValid(txtIOIPAddr) Then
            RenleTro.Windows.Forms.BigMessageBox.Show("Please enter the G400's IP Address.", "Options", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions))
            tbcPanels.SelectedTab = tbcPanels.TabPages("tabComponets")
            txtIOIPAddr.Select()
        Else
            Valid = True
        End If

        Return Valid

    End Function

    Private Sub SaveData()

        Try

            ' This comparison must come before SKUCode is overwritten below. For example, stored
            ' "A100" with "B200" in the combo resets both bundle counters to 0.
            If App.Configuration.SKUCode <> cboSKU.Text Then
                App.Configuration.TagsOnBundleCnt = 0I
                App.Configuration.BundleProducedCnt = 0I
            End If

            ' Blank combo text leaves the stored plant unchanged. CInt needs a SelectedValue that
            ' converts to an integer.
            If Not String.IsNullOrEmpty(cboPlant.Text.Trim()) Then
                App.Configuration.PlantCode = cboPlant.Text.ToString()
                App.Configuration.PlantValue = CInt(cboPlant.SelectedValue)
            End If

            If Not String.IsNullOrEmpty(cboLine.Text.Trim()) Then
                App.Configuration.LineCode = cboLine.Text.ToString()
                App.Configuration.LineValue = CInt(cboLine.SelectedValue)
            End If

            If Not String.IsNullOrEmpty(cboProductFamily.Text.Trim()) Then
                App.Configuration.ProductFamily = cboProductFamily.Text.ToString()
                App.Configuration.ProductFamilyValue = cboProductFamily.SelectedValue.ToString
            End If

            If Not String.IsNullOrEmpty(cboSKU.Text.Trim()) Then
                App.Configuration.SKUCode = cboSKU.Text.ToString()
                App.Configuration.ProductDesc = lblSKUDescription.Text
                ' The GTIN comes from the SKU combo's ValueMember column and is converted to
                ' Int64.
                App.Configuration.GTINValue = Convert.ToInt64(cboSKU.SelectedValue)
            End If

            App.Configuration.TagOnBundle = Convert.ToInt32(nudTagOnBundle.Value)
            App.Configuration.TampDelay = nudTampDelay.Value

            App.Configuration.CoreEndPointName = txtCoreEndPointName.Text
            App.Configuration.PrinterIPAddress = txtApplicatorIPAddr.Text
            App.Configuration.G400IPAddress = txtIOIPAddr.Text

            App.Configuration.VerboseLoggingEnabled = cbEnableVerboseLogging.Checked

            App.Configuration.MessageTimeOut_Seconds = Convert.ToInt32(nudMsgTimeOut.Value)

            ' All changes are saved by this single Write; an exception in any earlier step skips
            ' it, and the error is only logged.
            App.Configuration.Write()

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "[{0}].SaveData() Error saving Options: {1}", {Text, ex.Message & vbCrLf & vbCrLf & ex.ToString()})
        End Try

    End Sub

    Private Sub SelectTab(ByVal button As System.Windows.Forms.Button)

        If Not button Is Nothing Then
            Dim tab As TabPage
            ' "btnGeneral".Substring(3) gives "General", so the search is for "tabGeneral". A
            ' button name shorter than three characters throws.
            tab = TryCast(ControlNameSearch(tbcPanels, "tab" & button.Name.Substring(3)), TabPage)
            SelectTab(tab, button)
        End If

    End Sub

    Private Sub SelectTab(ByVal tab As TabPage, Optional ByVal button As System.Windows.Forms.Button = Nothing)

        ' A Nothing tab or the tab already current does nothing, which avoids setting the heading
        ' again.
        If Not tab Is Nothing AndAlso tab.Equals(_LastTab) = False Then
            tbcPanels.SelectedTab = tab
            _LastTab = tab

            If button Is Nothing Then
                ' When the call comes from the validator there is no button, so the button is
                ' found by the reverse naming rule.
                button = GetMenuButton(tlpMenu, GetTabButtonName(tab))
            End If

            If Not button Is Nothing Then
                lblOptionName.Text = button.Text & " Options"
            Else
                lblOptionName.Text = "Options"
            End If

        End If


    End Sub

    Private Function GetMenuButton(ByVal tlp As TableLayoutPanel, ByVal name As String) As System.Windows.Forms.Button

        If tlp Is Nothing Then
            Return Nothing
        Else
            Return TryCast(ControlNameSearch(tlp, name), Button)
        End If

    End Function

    ''' <summary>
    ''' Searches in two passes: direct children first, then each child's subtree depth-first. A
    ''' match near the top wins over a deeper one, and Nothing is returned when there is no match.
    ''' </summary>
    Private Function ControlNameSearch(ByVal IContainer As Control, ByVal ControlName As String) As Control
        Dim iCtrl As Control

        'Locate in current level
        For Each iCtrl In IContainer.Controls
            If iCtrl.Name = ControlName Then Return iCtrl
        Next


        'Locate in deeper level
        For Each iCtrl In IContainer.Controls
            Dim c As Control = ControlNameSearch(iCtrl, ControlName)
            If Not c Is Nothing Then Return c
        Next

        Return Nothing

    End Function

    Private Function GetTabButtonName(ByVal tab As TabPage) As String

        ' "tabSecurity" maps to "btnSecurity"; a tab name shorter than three characters throws.
        Return "btn" & tab.Name.Substring(3)

    End Function

    Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSecurity.Click, btnGeneral.Click, btnComponets.Click, btnApplicator.Click
        Dim btn As System.Windows.Forms.Button = TryCast(sender, Button)
        SetSeclectedButton(btn)
    End Sub

    Private Sub SetSeclectedButton(ByVal Button As System.Windows.Forms.Button)
        ' Every control in tlpMenu is cast to Button, so any other control type there throws an
        ' InvalidCastException.
        For Each btn As Button In tlpMenu.Controls
            btn.BackColor = System.Drawing.SystemColors.Control
        Next
        If Button IsNot Nothing Then
            Button.BackColor = System.Drawing.Color.LightGreen
            SelectTab(Button)
        End If
    End Sub

    Private Shared Function DefaultValueAndSupressPart2(ByVal value As TimeSpan) As TimeSpan
        ' Only hours and minutes are kept; days, seconds and milliseconds are dropped, so
        ' 1.02:30:45 becomes 02:30:00.
        Return New TimeSpan(value.Hours, value.Minutes, 0)
    End Function

    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRFIDPower.GotFocus, txtCurrentPassword.GotFocus, txtNewPassword2.GotFocus, txtNewPassword1.GotFocus, txtSQLConnectionString.GotFocus, txtCoreEndPointName.GotFocus
        ' The on-screen keyboard sends its input to the text box that last got focus.
        oskbOptions.FocusControl = CType(sender, Control)
    End Sub

    Private Sub cbEnableverboseLogging_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbEnableVerboseLogging.CheckedChanged
        If cbEnableVerboseLogging.Checked Then
            ' Image 0 shows the checked state and image 1 the unchecked state.
            cbEnableVerboseLogging.ImageIndex = 0
        Else
            cbEnableVerboseLogging.ImageIndex = 1
        End If
    End Sub

    Private Sub oskbOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles oskbOptions.Load
        ' Places the keyboard just below the form's bottom edge.
        oskbOptions.PositionKeyboard(Me.Left, Me.Top + Me.Height)
    End Sub

    Private Sub cboSKU_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSKU.SelectedIndexChanged

        Dim dr As dsGalaxyTrack.tblProductsRow = Nothing

        If cboSKU.SelectedIndex > -1 Then

            ' Looks up the displayed SKU text in the full products table. If no row is found, the
            ' label keeps its previous text.
            dr = GlobalsFunctions.GalaxyTrackDataSet.tblProducts.FindBySKU(cboSKU.Text)

            If Not dr Is Nothing Then
                lblSKUDescription.Text = dr.ProductDescription
            End If

        End If

    End Sub

    Private Sub cboProductFamily_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProductFamily.SelectedIndexChanged

        Try

            If Not _frmGettingInitialized Then
                If cboProductFamily.SelectedIndex > -1 Then
                    Dim strValue As String = String.Empty
                    Dim strText As String = String.Empty
                    strValue = cboProductFamily.SelectedValue.ToString
                    strText = cboProductFamily.Text

                    ' The new family is written at once, before OK, so Cancel does not undo it.
                    ' LoadSku reads ProductFamilyValue, so this write must come before it.
                    If strValue <> App.Configuration.ProductFamilyValue Then

                        App.Configuration.ProductFamilyValue = strValue
                        App.Configuration.ProductFamily = strText
                        App.Configuration.Write()

                    End If

                    ' Runs even when the family is unchanged, which rebuilds the SKU list and
                    ' selects its first entry.
                    LoadSku()
                End If
            End If

        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "[{0}].cboProductFamily_SelectedIndexChanged() Error saving Options: {1}", {Text, ex.Message & vbCrLf & vbCrLf & ex.ToString()})
        End Try



    End Sub


    Private Sub frmOptions_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    End Sub


    ''' <summary>
    ''' There is no Write here; the reset counters reach storage only through a later Write, such as
    ''' the one in SaveData.
    ''' </summary>
    Private Sub btnResetCounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetCounts.Click
        Try
            App.Configuration.TagsOnBundleCnt = 0I
            App.Configuration.BundleProducedCnt = 0I
        Catch ex As Exception
            AppLogger.LogMsg(LogLevel.Error, "[{0}].btnResetCounts_Click() Error saving Options: {1}", {Text, ex.Message & vbCrLf & vbCrLf & ex.ToString()})
        End Try
    End Sub

#End Region

End Class
