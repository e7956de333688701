<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.txtQuickCommandsCategories = New System.Windows.Forms.TextBox()
        Me.lblQuickCommandsCategories = New System.Windows.Forms.Label()
        Me.lblQuickCommandsTriggers = New System.Windows.Forms.Label()
        Me.txtQuickCommandsTriggersSP6 = New System.Windows.Forms.TextBox()
        Me.btnAppData = New System.Windows.Forms.Button()
        Me.btnProgramfiles = New System.Windows.Forms.Button()
        Me.chkQuickCommands = New System.Windows.Forms.CheckBox()
        Me.chkHideDesktop = New System.Windows.Forms.CheckBox()
        Me.chkInstallSmartpoint = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblPrivateFunction = New System.Windows.Forms.Label()
        Me.txtDateFormatXML = New System.Windows.Forms.TextBox()
        Me.lblSmartpointVersion = New System.Windows.Forms.Label()
        Me.lblDateFormatXML = New System.Windows.Forms.Label()
        Me.lblDateFormatXMLXP = New System.Windows.Forms.Label()
        Me.txtDateFormatXMLXP = New System.Windows.Forms.TextBox()
        Me.chkHKHoliday = New System.Windows.Forms.CheckBox()
        Me.txtQuickCommandsTriggersSP7 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtGDCurrentValue = New System.Windows.Forms.TextBox()
        Me.txtSPCurrentValue = New System.Windows.Forms.TextBox()
        Me.txtDefaultPkeys = New System.Windows.Forms.TextBox()
        Me.lblDefaultPKeys = New System.Windows.Forms.Label()
        Me.lblHKHoliday = New System.Windows.Forms.Label()
        Me.txtHKHoliday = New System.Windows.Forms.TextBox()
        Me.rbHKHoliday = New System.Windows.Forms.RadioButton()
        Me.rbTaiwanHoliday = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTaiwanHoliday = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtQuickCommandsCategories
        '
        Me.txtQuickCommandsCategories.AllowDrop = True
        resources.ApplyResources(Me.txtQuickCommandsCategories, "txtQuickCommandsCategories")
        Me.txtQuickCommandsCategories.Name = "txtQuickCommandsCategories"
        Me.txtQuickCommandsCategories.TabStop = False
        '
        'lblQuickCommandsCategories
        '
        resources.ApplyResources(Me.lblQuickCommandsCategories, "lblQuickCommandsCategories")
        Me.lblQuickCommandsCategories.Name = "lblQuickCommandsCategories"
        '
        'lblQuickCommandsTriggers
        '
        resources.ApplyResources(Me.lblQuickCommandsTriggers, "lblQuickCommandsTriggers")
        Me.lblQuickCommandsTriggers.Name = "lblQuickCommandsTriggers"
        '
        'txtQuickCommandsTriggersSP6
        '
        Me.txtQuickCommandsTriggersSP6.AllowDrop = True
        resources.ApplyResources(Me.txtQuickCommandsTriggersSP6, "txtQuickCommandsTriggersSP6")
        Me.txtQuickCommandsTriggersSP6.Name = "txtQuickCommandsTriggersSP6"
        Me.txtQuickCommandsTriggersSP6.TabStop = False
        '
        'btnAppData
        '
        resources.ApplyResources(Me.btnAppData, "btnAppData")
        Me.btnAppData.Name = "btnAppData"
        Me.btnAppData.TabStop = False
        Me.btnAppData.UseVisualStyleBackColor = True
        '
        'btnProgramfiles
        '
        resources.ApplyResources(Me.btnProgramfiles, "btnProgramfiles")
        Me.btnProgramfiles.Name = "btnProgramfiles"
        Me.btnProgramfiles.TabStop = False
        Me.btnProgramfiles.UseVisualStyleBackColor = True
        '
        'chkQuickCommands
        '
        resources.ApplyResources(Me.chkQuickCommands, "chkQuickCommands")
        Me.chkQuickCommands.Checked = True
        Me.chkQuickCommands.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkQuickCommands.Name = "chkQuickCommands"
        Me.chkQuickCommands.UseVisualStyleBackColor = True
        '
        'chkHideDesktop
        '
        resources.ApplyResources(Me.chkHideDesktop, "chkHideDesktop")
        Me.chkHideDesktop.Name = "chkHideDesktop"
        Me.chkHideDesktop.UseVisualStyleBackColor = True
        '
        'chkInstallSmartpoint
        '
        resources.ApplyResources(Me.chkInstallSmartpoint, "chkInstallSmartpoint")
        Me.chkInstallSmartpoint.Name = "chkInstallSmartpoint"
        Me.chkInstallSmartpoint.TabStop = False
        Me.chkInstallSmartpoint.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblPrivateFunction
        '
        resources.ApplyResources(Me.lblPrivateFunction, "lblPrivateFunction")
        Me.lblPrivateFunction.Name = "lblPrivateFunction"
        '
        'txtDateFormatXML
        '
        resources.ApplyResources(Me.txtDateFormatXML, "txtDateFormatXML")
        Me.txtDateFormatXML.Name = "txtDateFormatXML"
        Me.txtDateFormatXML.TabStop = False
        '
        'lblSmartpointVersion
        '
        resources.ApplyResources(Me.lblSmartpointVersion, "lblSmartpointVersion")
        Me.lblSmartpointVersion.Name = "lblSmartpointVersion"
        '
        'lblDateFormatXML
        '
        resources.ApplyResources(Me.lblDateFormatXML, "lblDateFormatXML")
        Me.lblDateFormatXML.Name = "lblDateFormatXML"
        '
        'lblDateFormatXMLXP
        '
        resources.ApplyResources(Me.lblDateFormatXMLXP, "lblDateFormatXMLXP")
        Me.lblDateFormatXMLXP.Name = "lblDateFormatXMLXP"
        '
        'txtDateFormatXMLXP
        '
        resources.ApplyResources(Me.txtDateFormatXMLXP, "txtDateFormatXMLXP")
        Me.txtDateFormatXMLXP.Name = "txtDateFormatXMLXP"
        Me.txtDateFormatXMLXP.TabStop = False
        '
        'chkHKHoliday
        '
        resources.ApplyResources(Me.chkHKHoliday, "chkHKHoliday")
        Me.chkHKHoliday.Name = "chkHKHoliday"
        Me.chkHKHoliday.TabStop = False
        Me.chkHKHoliday.UseVisualStyleBackColor = True
        '
        'txtQuickCommandsTriggersSP7
        '
        Me.txtQuickCommandsTriggersSP7.AllowDrop = True
        resources.ApplyResources(Me.txtQuickCommandsTriggersSP7, "txtQuickCommandsTriggersSP7")
        Me.txtQuickCommandsTriggersSP7.Name = "txtQuickCommandsTriggersSP7"
        Me.txtQuickCommandsTriggersSP7.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtGDCurrentValue
        '
        resources.ApplyResources(Me.txtGDCurrentValue, "txtGDCurrentValue")
        Me.txtGDCurrentValue.Name = "txtGDCurrentValue"
        Me.txtGDCurrentValue.ReadOnly = True
        Me.txtGDCurrentValue.TabStop = False
        '
        'txtSPCurrentValue
        '
        resources.ApplyResources(Me.txtSPCurrentValue, "txtSPCurrentValue")
        Me.txtSPCurrentValue.Name = "txtSPCurrentValue"
        Me.txtSPCurrentValue.ReadOnly = True
        Me.txtSPCurrentValue.TabStop = False
        '
        'txtDefaultPkeys
        '
        resources.ApplyResources(Me.txtDefaultPkeys, "txtDefaultPkeys")
        Me.txtDefaultPkeys.Name = "txtDefaultPkeys"
        Me.txtDefaultPkeys.TabStop = False
        '
        'lblDefaultPKeys
        '
        resources.ApplyResources(Me.lblDefaultPKeys, "lblDefaultPKeys")
        Me.lblDefaultPKeys.Name = "lblDefaultPKeys"
        '
        'lblHKHoliday
        '
        resources.ApplyResources(Me.lblHKHoliday, "lblHKHoliday")
        Me.lblHKHoliday.Name = "lblHKHoliday"
        '
        'txtHKHoliday
        '
        Me.txtHKHoliday.AllowDrop = True
        resources.ApplyResources(Me.txtHKHoliday, "txtHKHoliday")
        Me.txtHKHoliday.Name = "txtHKHoliday"
        Me.txtHKHoliday.TabStop = False
        '
        'rbHKHoliday
        '
        resources.ApplyResources(Me.rbHKHoliday, "rbHKHoliday")
        Me.rbHKHoliday.Name = "rbHKHoliday"
        Me.rbHKHoliday.TabStop = True
        Me.rbHKHoliday.UseVisualStyleBackColor = True
        '
        'rbTaiwanHoliday
        '
        resources.ApplyResources(Me.rbTaiwanHoliday, "rbTaiwanHoliday")
        Me.rbTaiwanHoliday.Name = "rbTaiwanHoliday"
        Me.rbTaiwanHoliday.TabStop = True
        Me.rbTaiwanHoliday.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtTaiwanHoliday
        '
        Me.txtTaiwanHoliday.AllowDrop = True
        resources.ApplyResources(Me.txtTaiwanHoliday, "txtTaiwanHoliday")
        Me.txtTaiwanHoliday.Name = "txtTaiwanHoliday"
        Me.txtTaiwanHoliday.TabStop = False
        '
        'frmMain
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTaiwanHoliday)
        Me.Controls.Add(Me.rbTaiwanHoliday)
        Me.Controls.Add(Me.rbHKHoliday)
        Me.Controls.Add(Me.lblHKHoliday)
        Me.Controls.Add(Me.txtHKHoliday)
        Me.Controls.Add(Me.txtDefaultPkeys)
        Me.Controls.Add(Me.lblDefaultPKeys)
        Me.Controls.Add(Me.txtSPCurrentValue)
        Me.Controls.Add(Me.txtGDCurrentValue)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtQuickCommandsTriggersSP7)
        Me.Controls.Add(Me.chkHKHoliday)
        Me.Controls.Add(Me.txtDateFormatXMLXP)
        Me.Controls.Add(Me.lblDateFormatXMLXP)
        Me.Controls.Add(Me.lblDateFormatXML)
        Me.Controls.Add(Me.lblSmartpointVersion)
        Me.Controls.Add(Me.txtDateFormatXML)
        Me.Controls.Add(Me.lblPrivateFunction)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkInstallSmartpoint)
        Me.Controls.Add(Me.chkHideDesktop)
        Me.Controls.Add(Me.chkQuickCommands)
        Me.Controls.Add(Me.btnProgramfiles)
        Me.Controls.Add(Me.btnAppData)
        Me.Controls.Add(Me.lblQuickCommandsTriggers)
        Me.Controls.Add(Me.txtQuickCommandsTriggersSP6)
        Me.Controls.Add(Me.lblQuickCommandsCategories)
        Me.Controls.Add(Me.txtQuickCommandsCategories)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.ShowIcon = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtQuickCommandsCategories As System.Windows.Forms.TextBox
    Friend WithEvents lblQuickCommandsCategories As System.Windows.Forms.Label
    Friend WithEvents lblQuickCommandsTriggers As System.Windows.Forms.Label
    Friend WithEvents txtQuickCommandsTriggersSP6 As System.Windows.Forms.TextBox
    Friend WithEvents btnAppData As System.Windows.Forms.Button
    Friend WithEvents btnProgramfiles As System.Windows.Forms.Button
    Friend WithEvents chkQuickCommands As System.Windows.Forms.CheckBox
    Friend WithEvents chkHideDesktop As System.Windows.Forms.CheckBox
    Friend WithEvents chkInstallSmartpoint As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblPrivateFunction As System.Windows.Forms.Label
    Friend WithEvents txtDateFormatXML As System.Windows.Forms.TextBox
    Friend WithEvents lblSmartpointVersion As System.Windows.Forms.Label
    Friend WithEvents lblDateFormatXML As System.Windows.Forms.Label
    Friend WithEvents lblDateFormatXMLXP As System.Windows.Forms.Label
    Friend WithEvents txtDateFormatXMLXP As System.Windows.Forms.TextBox
    Friend WithEvents chkHKHoliday As System.Windows.Forms.CheckBox
    Friend WithEvents txtQuickCommandsTriggersSP7 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGDCurrentValue As System.Windows.Forms.TextBox
    Friend WithEvents txtSPCurrentValue As System.Windows.Forms.TextBox
    Friend WithEvents txtDefaultPkeys As System.Windows.Forms.TextBox
    Friend WithEvents lblDefaultPKeys As System.Windows.Forms.Label
    Friend WithEvents lblHKHoliday As System.Windows.Forms.Label
    Friend WithEvents txtHKHoliday As System.Windows.Forms.TextBox
    Friend WithEvents rbHKHoliday As System.Windows.Forms.RadioButton
    Friend WithEvents rbTaiwanHoliday As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTaiwanHoliday As System.Windows.Forms.TextBox

End Class
