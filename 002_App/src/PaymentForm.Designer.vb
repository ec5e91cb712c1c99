<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaymentForm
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PaymentForm))
        Me.CreditCardGroup = New System.Windows.Forms.GroupBox
        Me.CreditCardPicture = New System.Windows.Forms.Panel
        Me.CreditCardTypeCaption = New System.Windows.Forms.Label
        Me.CardNameCaption = New System.Windows.Forms.Label
        Me.ExpiryCaption = New System.Windows.Forms.Label
        Me.CreditCardCaption = New System.Windows.Forms.Label
        Me.ExpiryDate = New C1.Win.C1Input.C1TextBox
        Me.CardName = New System.Windows.Forms.TextBox
        Me.CardNumber = New C1.Win.C1Input.C1TextBox
        Me.PaymentDate = New C1.Win.C1Input.C1DateEdit
        Me.PaymentDateCaption = New System.Windows.Forms.Label
        Me.AmountCaption = New System.Windows.Forms.Label
        Me.ChequeRadio = New System.Windows.Forms.RadioButton
        Me.CashRadio = New System.Windows.Forms.RadioButton
        Me.CreditCardRadio = New System.Windows.Forms.RadioButton
        Me.PaymentAmount = New C1.Win.C1Input.C1NumericEdit
        Me.PaymentTypeGroupBox = New System.Windows.Forms.GroupBox
        Me.PaymentTypePanel = New System.Windows.Forms.Panel
        Me.ChequeReferenceCaption = New System.Windows.Forms.Label
        Me.ChequeReference = New System.Windows.Forms.TextBox
        Me.CancelPaymentButton = New System.Windows.Forms.Button
        Me.SavePaymentButton = New System.Windows.Forms.Button
        Me.PaymentDetailsGroupBox = New System.Windows.Forms.GroupBox
        Me.PaymentDetailsPanel = New System.Windows.Forms.Panel
        Me.ValidationErrors = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.HelpInfo = New System.Windows.Forms.HelpProvider
        Me.CreditCardGroup.SuspendLayout()
        Me.CreditCardPicture.SuspendLayout()
        CType(Me.ExpiryDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CardNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PaymentDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PaymentAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PaymentTypeGroupBox.SuspendLayout()
        Me.PaymentTypePanel.SuspendLayout()
        Me.PaymentDetailsGroupBox.SuspendLayout()
        Me.PaymentDetailsPanel.SuspendLayout()
        CType(Me.ValidationErrors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CreditCardGroup
        '
        Me.CreditCardGroup.Controls.Add(Me.CreditCardPicture)
        resources.ApplyResources(Me.CreditCardGroup, "GroupBoxPaymentMethod")
        Me.CreditCardGroup.Name = "GroupBoxPaymentMethod"
        Me.CreditCardGroup.TabStop = False
        '
        'CreditCardPicture
        '
        Me.CreditCardPicture.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.CreditCardPicture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CreditCardPicture.Controls.Add(Me.CreditCardTypeCaption)
        Me.CreditCardPicture.Controls.Add(Me.CardNameCaption)
        Me.CreditCardPicture.Controls.Add(Me.ExpiryCaption)
        Me.CreditCardPicture.Controls.Add(Me.CreditCardCaption)
        Me.CreditCardPicture.Controls.Add(Me.ExpiryDate)
        Me.CreditCardPicture.Controls.Add(Me.CardName)
        Me.CreditCardPicture.Controls.Add(Me.CardNumber)
        Me.CreditCardPicture.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CreditCardPicture, "PictureCreditCard")
        Me.CreditCardPicture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CreditCardPicture.Name = "PictureCreditCard"
        '
        'CreditCardTypeCaption
        '
        Me.CreditCardTypeCaption.BackColor = System.Drawing.Color.White
        Me.CreditCardTypeCaption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CreditCardTypeCaption.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CreditCardTypeCaption, "LabelCreditCardType")
        Me.CreditCardTypeCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CreditCardTypeCaption.Name = "LabelCreditCardType"
        '
        'CardNameCaption
        '
        resources.ApplyResources(Me.CardNameCaption, "Label3")
        Me.CardNameCaption.Name = "Label3"
        '
        'ExpiryCaption
        '
        Me.ExpiryCaption.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.ExpiryCaption.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ExpiryCaption, "LabelExpiry")
        Me.ExpiryCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExpiryCaption.Name = "LabelExpiry"
        '
        'CreditCardCaption
        '
        resources.ApplyResources(Me.CreditCardCaption, "LabelCreditCard")
        Me.CreditCardCaption.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.CreditCardCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.CreditCardCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CreditCardCaption.Name = "LabelCreditCard"
        '
        'ExpiryDate
        '
        resources.ApplyResources(Me.ExpiryDate, "C1TextBoxCCExpiry")
        Me.ExpiryDate.DisplayFormat.CustomFormat = resources.GetString("C1TextBoxCCExpiry.DisplayFormat.CustomFormat")
        Me.ExpiryDate.DisplayFormat.FormatType = CType(resources.GetObject("C1TextBoxCCExpiry.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.ExpiryDate.DisplayFormat.Inherit = CType(resources.GetObject("C1TextBoxCCExpiry.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.ExpiryDate.EditFormat.CustomFormat = resources.GetString("C1TextBoxCCExpiry.EditFormat.CustomFormat")
        Me.ExpiryDate.EditFormat.Inherit = CType(resources.GetObject("C1TextBoxCCExpiry.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.ExpiryDate.Label = Me.ExpiryCaption
        Me.ExpiryDate.MaskInfo.SaveLiterals = False
        Me.ExpiryDate.Name = "C1TextBoxCCExpiry"
        Me.HelpInfo.SetShowHelp(Me.ExpiryDate, CType(resources.GetObject("C1TextBoxCCExpiry.ShowHelp"), Boolean))
        '
        'CardName
        '
        resources.ApplyResources(Me.CardName, "TextBoxCCName")
        Me.CardName.Name = "TextBoxCCName"
        Me.HelpInfo.SetShowHelp(Me.CardName, CType(resources.GetObject("TextBoxCCName.ShowHelp"), Boolean))
        '
        'CardNumber
        '
        resources.ApplyResources(Me.CardNumber, "C1TextCreditCardNumber")
        Me.CardNumber.DisplayFormat.FormatType = CType(resources.GetObject("C1TextCreditCardNumber.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.CardNumber.DisplayFormat.Inherit = CType(resources.GetObject("C1TextCreditCardNumber.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.CardNumber.Label = Me.CreditCardCaption
        Me.CardNumber.MaskInfo.SaveLiterals = False
        Me.CardNumber.Name = "C1TextCreditCardNumber"
        Me.CardNumber.PreValidation.ErrorMessage = resources.GetString("C1TextCreditCardNumber.PreValidation.ErrorMessage")
        Me.CardNumber.PreValidation.Inherit = CType(resources.GetObject("C1TextCreditCardNumber.PreValidation.Inherit"), C1.Win.C1Input.PreValidationInheritFlags)
        Me.HelpInfo.SetShowHelp(Me.CardNumber, CType(resources.GetObject("C1TextCreditCardNumber.ShowHelp"), Boolean))
        '
        'PaymentDate
        '
        resources.ApplyResources(Me.PaymentDate, "C1DateEditPaymentDate")
        Me.PaymentDate.Name = "C1DateEditPaymentDate"
        '
        'PaymentDateCaption
        '
        resources.ApplyResources(Me.PaymentDateCaption, "Label5")
        Me.PaymentDateCaption.Name = "Label5"
        '
        'AmountCaption
        '
        resources.ApplyResources(Me.AmountCaption, "Label1")
        Me.AmountCaption.Name = "Label1"
        '
        'ChequeRadio
        '
        resources.ApplyResources(Me.ChequeRadio, "RadioButtonCheque")
        Me.ChequeRadio.Checked = True
        Me.ChequeRadio.Name = "RadioButtonCheque"
        Me.ChequeRadio.TabStop = True
        Me.ChequeRadio.UseVisualStyleBackColor = True
        '
        'CashRadio
        '
        resources.ApplyResources(Me.CashRadio, "RadioButtonCash")
        Me.CashRadio.Name = "RadioButtonCash"
        Me.CashRadio.UseVisualStyleBackColor = True
        '
        'CreditCardRadio
        '
        resources.ApplyResources(Me.CreditCardRadio, "RadioButtonCreditCard")
        Me.CreditCardRadio.Name = "RadioButtonCreditCard"
        Me.CreditCardRadio.UseVisualStyleBackColor = True
        '
        'PaymentAmount
        '
        Me.PaymentAmount.DisplayFormat.FormatType = CType(resources.GetObject("C1NumericEditPaymentAmount.DisplayFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.PaymentAmount.DisplayFormat.Inherit = CType(resources.GetObject("C1NumericEditPaymentAmount.DisplayFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.PaymentAmount.EditFormat.FormatType = CType(resources.GetObject("C1NumericEditPaymentAmount.EditFormat.FormatType"), C1.Win.C1Input.FormatTypeEnum)
        Me.PaymentAmount.EditFormat.Inherit = CType(resources.GetObject("C1NumericEditPaymentAmount.EditFormat.Inherit"), C1.Win.C1Input.FormatInfoInheritFlags)
        resources.ApplyResources(Me.PaymentAmount, "C1NumericEditPaymentAmount")
        Me.PaymentAmount.Name = "C1NumericEditPaymentAmount"
        '
        'PaymentTypeGroupBox
        '
        Me.PaymentTypeGroupBox.Controls.Add(Me.PaymentTypePanel)
        resources.ApplyResources(Me.PaymentTypeGroupBox, "GroupBoxPaymentType")
        Me.PaymentTypeGroupBox.Name = "GroupBoxPaymentType"
        Me.PaymentTypeGroupBox.TabStop = False
        '
        'PaymentTypePanel
        '
        Me.PaymentTypePanel.BackColor = System.Drawing.Color.Wheat
        Me.PaymentTypePanel.Controls.Add(Me.ChequeReferenceCaption)
        Me.PaymentTypePanel.Controls.Add(Me.ChequeReference)
        Me.PaymentTypePanel.Controls.Add(Me.ChequeRadio)
        Me.PaymentTypePanel.Controls.Add(Me.CashRadio)
        Me.PaymentTypePanel.Controls.Add(Me.CreditCardRadio)
        resources.ApplyResources(Me.PaymentTypePanel, "Panel1")
        Me.PaymentTypePanel.Name = "Panel1"
        '
        'ChequeReferenceCaption
        '
        resources.ApplyResources(Me.ChequeReferenceCaption, "LabelRefNum")
        Me.ChequeReferenceCaption.Name = "LabelRefNum"
        '
        'ChequeReference
        '
        resources.ApplyResources(Me.ChequeReference, "TextBoxChequeRefNum")
        Me.ChequeReference.Name = "TextBoxChequeRefNum"
        '
        'CancelPaymentButton
        '
        resources.ApplyResources(Me.CancelPaymentButton, "ButtonCancel")
        Me.CancelPaymentButton.BackColor = System.Drawing.SystemColors.Control
        Me.CancelPaymentButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelPaymentButton.Name = "ButtonCancel"
        Me.CancelPaymentButton.UseVisualStyleBackColor = False
        '
        'SavePaymentButton
        '
        resources.ApplyResources(Me.SavePaymentButton, "ButtonSave")
        Me.SavePaymentButton.BackColor = System.Drawing.SystemColors.Control
        Me.SavePaymentButton.Name = "ButtonSave"
        Me.SavePaymentButton.UseVisualStyleBackColor = False
        '
        'PaymentDetailsGroupBox
        '
        Me.PaymentDetailsGroupBox.Controls.Add(Me.PaymentDetailsPanel)
        resources.ApplyResources(Me.PaymentDetailsGroupBox, "GroupBox2")
        Me.PaymentDetailsGroupBox.Name = "GroupBox2"
        Me.PaymentDetailsGroupBox.TabStop = False
        '
        'PaymentDetailsPanel
        '
        Me.PaymentDetailsPanel.BackColor = System.Drawing.Color.PaleTurquoise
        Me.PaymentDetailsPanel.Controls.Add(Me.PaymentDate)
        Me.PaymentDetailsPanel.Controls.Add(Me.PaymentDateCaption)
        Me.PaymentDetailsPanel.Controls.Add(Me.AmountCaption)
        Me.PaymentDetailsPanel.Controls.Add(Me.PaymentAmount)
        resources.ApplyResources(Me.PaymentDetailsPanel, "Panel2")
        Me.PaymentDetailsPanel.Name = "Panel2"
        '
        'ValidationErrors
        '
        Me.ValidationErrors.ContainerControl = Me
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.OldLace
        Me.CancelButton = Me.CancelPaymentButton
        Me.Controls.Add(Me.PaymentDetailsGroupBox)
        Me.Controls.Add(Me.CancelPaymentButton)
        Me.Controls.Add(Me.SavePaymentButton)
        Me.Controls.Add(Me.PaymentTypeGroupBox)
        Me.Controls.Add(Me.CreditCardGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "JL_Payment"
        Me.CreditCardGroup.ResumeLayout(False)
        Me.CreditCardPicture.ResumeLayout(False)
        Me.CreditCardPicture.PerformLayout()
        CType(Me.ExpiryDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CardNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PaymentDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PaymentAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PaymentTypeGroupBox.ResumeLayout(False)
        Me.PaymentTypePanel.ResumeLayout(False)
        Me.PaymentTypePanel.PerformLayout()
        Me.PaymentDetailsGroupBox.ResumeLayout(False)
        Me.PaymentDetailsPanel.ResumeLayout(False)
        Me.PaymentDetailsPanel.PerformLayout()
        CType(Me.ValidationErrors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CreditCardGroup As System.Windows.Forms.GroupBox
    Friend WithEvents PaymentDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents PaymentDateCaption As System.Windows.Forms.Label
    Friend WithEvents AmountCaption As System.Windows.Forms.Label
    Friend WithEvents ChequeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents CashRadio As System.Windows.Forms.RadioButton
    Friend WithEvents CreditCardRadio As System.Windows.Forms.RadioButton
    Public WithEvents CreditCardPicture As System.Windows.Forms.Panel
    Public WithEvents CreditCardTypeCaption As System.Windows.Forms.Label
    Friend WithEvents CardNameCaption As System.Windows.Forms.Label
    Public WithEvents ExpiryCaption As System.Windows.Forms.Label
    Public WithEvents CreditCardCaption As System.Windows.Forms.Label
    Friend WithEvents PaymentAmount As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents PaymentTypeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CancelPaymentButton As System.Windows.Forms.Button
    Friend WithEvents SavePaymentButton As System.Windows.Forms.Button
    Friend WithEvents PaymentTypePanel As System.Windows.Forms.Panel
    Friend WithEvents PaymentDetailsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents PaymentDetailsPanel As System.Windows.Forms.Panel
    Friend WithEvents ValidationErrors As System.Windows.Forms.ErrorProvider
    Friend WithEvents HelpInfo As System.Windows.Forms.HelpProvider
    Friend WithEvents ChequeReference As System.Windows.Forms.TextBox
    Friend WithEvents ExpiryDate As C1.Win.C1Input.C1TextBox
    Friend WithEvents CardName As System.Windows.Forms.TextBox
    Friend WithEvents CardNumber As C1.Win.C1Input.C1TextBox
    Friend WithEvents ChequeReferenceCaption As System.Windows.Forms.Label
End Class
