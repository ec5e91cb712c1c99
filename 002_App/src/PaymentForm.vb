''' <summary>
''' Edits one customer payment. On load it either builds a new payment or uses one the caller put in
''' _currentPayment, then shows it in the controls. On OK it validates the entry and writes the
''' control values back into that payment before closing with DialogResult.OK. The payment method
''' radios decide which card or cheque controls are visible. Card number and expiry are checked when
''' the user leaves those fields and again on save. Card details are stored on _customer rather than
''' on the payment, so a credit card payment also saves the customer record, and while the form is
''' open it subscribes to ChangeBroadcaster so permission refreshes can change the save button.
''' </summary>
Public Class PaymentForm
    Implements ChangeBroadcaster.ISubscriber

    ''' <summary>
    ''' When the caller sets this before the form loads, Load builds a new payment instead of
    ''' needing _currentPayment to be supplied.
    ''' </summary>
    Friend _prefillRequested As Boolean = False
    Friend _customer As AppSettings
    Friend _currentPayment As Contact
    Friend _invoice As Invoice = Nothing
    ''' <summary>
    ''' Copied into a new payment only when greater than zero; zero or a negative value leaves the
    ''' new payment's amount at its default.
    ''' </summary>
    Friend _initialAmount As Decimal
    ''' <summary>
    ''' These are shared by all instances, so toggling radios swaps existing fonts instead of
    ''' creating new ones.
    ''' </summary>
    Private Shared ReadOnly _checkedRadioFont As New Font("Arial", 8.25!, FontStyle.Bold)
    Private Shared ReadOnly _uncheckedRadioFont As New Font("Arial", 8.25!, FontStyle.Regular)

    ''' <summary>
    ''' This fires for both the radio being unchecked and the one being checked, so both fonts
    ''' update on one click. Visibility is worked out from all three radios rather than the sender,
    ''' so the result is the same whichever event comes last.
    ''' </summary>
    Private Sub RadioButtonChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChequeRadio.CheckedChanged, CashRadio.CheckedChanged, CreditCardRadio.CheckedChanged
        Dim RD As RadioButton
        RD = sender
        If RD.Checked = True Then
            RD.Font = _checkedRadioFont
        Else
            RD.Font = _uncheckedRadioFont
        End If
        CreditCardGroup.Visible = CreditCardRadio.Checked
        ChequeReference.Visible = ChequeRadio.Checked
        ChequeReferenceCaption.Visible = ChequeReference.Visible
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SavePaymentButton.Click
        Save()
    End Sub

    Private Sub CardName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CardName.Validating
        Dim TxT As String = CardName.Text
        Dim TxLen As Integer
        If TxT Is Nothing Then TxLen = 0 Else TxLen = TxT.Length
        ' Clears any error on CardName once its text is longer than 8 characters; shorter or empty
        ' text leaves any error already set.
        If TxLen > 8 Then ValidationErrors.SetError(CardName, "")
    End Sub

    Private Sub CardNumber_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CardNumber.MouseClick
        Dim TxT As String = TryCast(CardNumber.Value, String)
        ' On an empty field the caret goes to the start, so input begins at the first position
        ' rather than where the click landed.
        If TxT Is Nothing OrElse TxT.Length = 0 Then
            CardNumber.Select(0, 0)
        End If
    End Sub

    Private Sub ExpiryDate_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ExpiryDate.MouseClick
        Dim TxT As String = TryCast(ExpiryDate.Value, String)
        ' Same caret reset as CardNumber_MouseClick, applied to the expiry field.
        If TxT Is Nothing OrElse TxT.Length = 0 Then
            ExpiryDate.Select(0, 0)
        End If
    End Sub

    Private Sub CardNumber_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles CardNumber.Validated
        ' Runs after validation, so the caption shows the accepted value; an empty result hides
        ' the caption.
        CreditCardTypeCaption.Text = Contact.FormatCode(TryCast(CardNumber.Value, String))

        If CreditCardTypeCaption.Text.Length > 0 Then
            CreditCardTypeCaption.Visible = True
        Else
            CreditCardTypeCaption.Visible = False
        End If
    End Sub
    Private Sub CardNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CardNumber.Validating
        ' e.Cancel is never set, so focus can leave the field holding an invalid number; Save
        ' checks it again before anything is stored.
        If Not ValidateCCNumber() Then
            MsgBox(StringTable.GetString(42585), MsgBoxStyle.Information, StringTable.GetString(42664))
        End If
    End Sub
    Private Sub ExpiryDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ExpiryDate.Validating
        If Not ValidateCCExpiry() Then
            MsgBox(StringTable.GetString(42585), MsgBoxStyle.Information, StringTable.GetString(42664))
        End If
    End Sub

    Private Sub CreatePayment()
        ' The default payment is dated today, made by the current user and paid in cash, with no
        ' invoice; Save attaches the invoice.
        _currentPayment = New Contact()
        _currentPayment.paymentDate = Today
        _currentPayment.creator = AppContext.CurrentUser
        _currentPayment.invoice = Nothing
        _currentPayment.customer = _customer
        _currentPayment.paymentMethod = DepositMonthScope.Cash

        If _initialAmount > 0 Then _currentPayment.amount = _initialAmount
    End Sub
    Private Sub Display()
        With _currentPayment
            ' Setting Checked raises RadioButtonChanged only when the value changes, and that
            ' handler sets fonts and visibility; the Cheque case also sets visibility directly.
            Select Case .paymentMethod
                Case DepositMonthScope.Cash
                    CashRadio.Checked = True
                Case DepositMonthScope.Cheque
                    ChequeRadio.Checked = True
                    ChequeReference.Visible = True
                    ChequeReferenceCaption.Visible = ChequeReference.Visible
                Case DepositMonthScope.CreditCard
                    CreditCardRadio.Checked = True
            End Select

            PaymentAmount.Value = .amount
            PaymentDate.Value = .paymentDate
            ChequeReference.Text = .chequeReference
            CardName.Text = _customer.creditCardName
            ' Card number and expiry are shown masked; Save compares against these same masked
            ' strings to tell whether the user changed them.
            CardNumber.Value = Contact.GetMaskedCreditCardNumber(_customer.creditCardNumber)
            CreditCardTypeCaption.Text = Contact.FormatCode(_customer.creditCardNumber)
            ExpiryDate.Value = Contact.MaskExpiry(_customer.expiry)
        End With
    End Sub

    Private Function ValidateEntry() As Boolean
        Dim dt As Date
        Dim dc As Decimal

        ' Checks stop at the first failure, so when the date fails, the amount keeps whatever
        ' error its last check left.
        If TypeOf PaymentDate.Value Is Date Then
            dt = PaymentDate.Value
            ' Accepted years run from 2010 to 2100 inclusive; for example, 2009 and 2101 both fail
            ' with the same message.
            If dt.Year > 2100 Then
                ValidationErrors.SetError(PaymentDate, StringTable.GetString(647))
                Return False
            ElseIf dt.Year < 2010 Then
                ValidationErrors.SetError(PaymentDate, StringTable.GetString(647))
                Return False
            End If
            ValidationErrors.SetError(PaymentDate, "")
        Else
            ValidationErrors.SetError(PaymentDate, StringTable.GetString(647))
            Return False
        End If

        If IsNumeric(PaymentAmount.Value) Then
            dc = PaymentAmount.Value
            ' The accepted range is -5000 to 5000 inclusive, so negative amounts inside it pass;
            ' for example, -250 is accepted.
            If dc > 5000 Or dc < -5000 Then
                ValidationErrors.SetError(PaymentAmount, StringTable.GetString(54181))
                Return False
            End If
            ValidationErrors.SetError(PaymentAmount, "")
        Else
            ValidationErrors.SetError(PaymentAmount, StringTable.GetString(54181))
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Order matters: entry checks, then the card details, then the customer save. Any failure
    ''' returns before the payment fields are set, and the form stays open.
    ''' </summary>
    Private Sub Save()
        If ValidateEntry() = False Then
            MsgBox(StringTable.GetString(1457), MsgBoxStyle.Critical, StringTable.GetString(1558))
            Exit Sub
        End If

        ' The card number and expiry are rechecked here unless they still show the stored masked
        ' values. Empty values pass.
        Dim cardUnchanged As Boolean = Object.Equals(CardNumber.Value, Contact.GetMaskedCreditCardNumber(_customer.creditCardNumber))
        Dim expiryUnchanged As Boolean = Object.Equals(ExpiryDate.Value, Contact.MaskExpiry(_customer.expiry))
        ' Card checks run only for credit card payments; for cash or cheque, invalid card fields
        ' are ignored and never saved.
        If CreditCardRadio.Checked = True Then
            If (Not cardUnchanged AndAlso Not ValidateCCNumber()) OrElse (Not expiryUnchanged AndAlso Not ValidateCCExpiry()) Then
                MsgBox(StringTable.GetString(1457), MsgBoxStyle.Critical, StringTable.GetString(1558))
                Exit Sub
            End If
        End If

        With _currentPayment
            .invoice = _invoice

            If CashRadio.Checked = True Then
                .paymentMethod = DepositMonthScope.Cash
            ElseIf ChequeRadio.Checked = True Then
                .paymentMethod = DepositMonthScope.Cheque
            ElseIf CreditCardRadio.Checked = True Then
                .paymentMethod = DepositMonthScope.CreditCard

                ' The name is always written back, but the number and expiry only when changed, so
                ' the masked display strings never replace the stored values.
                _customer.creditCardName = CardName.Text
                If Not cardUnchanged Then _customer.creditCardNumber = CardNumber.Value
                If Not expiryUnchanged Then _customer.expiry = ExpiryDate.Value
                ' On a database error the form stays open and the payment fields are not updated,
                ' but _customer already holds the edited card values in memory.
                Try
                    _customer.Save(AppContext.AppDatabase.Connection)
                Catch ex As Exception
                    MsgBox(StringTable.GetString(54226), MsgBoxStyle.Critical, StringTable.GetString(54406))
                    Exit Sub
                End Try
            End If

            .customer = _customer
            .amount = PaymentAmount.Value
            .paymentDate = PaymentDate.Value
            .chequeReference = ChequeReference.Text
        End With
        ' This is the only path that sets DialogResult to OK; closing the form any other way
        ' leaves the payment fields unchanged.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Function ValidateCCNumber() As Boolean
        Dim ccStr As String = TryCast(CardNumber.Value, String)
        ' An empty number counts as valid, so a payment can be saved with no card number, and the
        ' type caption is hidden.
        If ccStr Is Nothing OrElse ccStr.Length <= 0 Then
            CreditCardTypeCaption.Visible = False
            CreditCardTypeCaption.Visible = False
            ValidationErrors.SetError(CardNumber, "")
            ValidateCCNumber = True
        Else
            If Contact.IsCreditCardValid(ccStr) Then
                ValidationErrors.SetError(CardNumber, "")
                ValidateCCNumber = True
            Else
                CreditCardTypeCaption.Visible = False
                ValidationErrors.SetError(CardNumber, StringTable.GetString(42703))
                ValidateCCNumber = False
            End If
        End If
    End Function
    Private Function ValidateCCExpiry() As Boolean
        Dim ccExpiry As String = TryCast(ExpiryDate.Value, String)
        ' An empty expiry counts as valid, the same as an empty number in ValidateCCNumber.
        If ccExpiry Is Nothing OrElse ccExpiry.Length <= 0 Then
            ValidationErrors.SetError(ExpiryDate, "")
            ValidateCCExpiry = True
        Else
            If Contact.IsCreditCardExpiryValid(ccExpiry) Then
                ValidationErrors.SetError(ExpiryDate, "")
                ValidateCCExpiry = True
            Else
                ValidationErrors.SetError(ExpiryDate, StringTable.GetString(42768))
                ValidateCCExpiry = False
            End If
        End If
    End Function
    Public Sub RefreshPermissions() Implements ChangeBroadcaster.ISubscriber.RefreshPermissions
        ' Called from Load and by ChangeBroadcaster; the save button is disabled while
        ' AppContext.RememberUser is true.
        SavePaymentButton.Enabled = Not AppContext.RememberUser
    End Sub
    Private Sub PaymentForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pairs with Subscribe in Load, so the broadcaster does not keep calling a closed form.
        ChangeBroadcaster.Unsubscribe(Me)
    End Sub

    Private Sub PaymentForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The caller must either set _prefillRequested or assign _currentPayment before showing
        ' the form; otherwise Load throws.
        If _prefillRequested Then
            CreatePayment()
        End If
        If _currentPayment Is Nothing Then
            Throw New Exception(StringTable.GetString(54449))
        End If
        ' Permissions are applied before subscribing, so the button state is right before any
        ' broadcast, and Display runs last, once the payment exists.
        RefreshPermissions()
        ChangeBroadcaster.Subscribe(Me)
        Display()

    End Sub

End Class
