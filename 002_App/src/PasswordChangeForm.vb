' Collects a new password typed twice, checks that both entries match and pass a minimum length of
' 4, then loads user data from _filePath. It saves the password through an AccessChecker to that
' data's pending path. On success it keeps the password in _confirmedPassword, sets DialogResult
' to OK and closes. Any failed check or exception shows a message and leaves the form open.
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports System.IO
Imports System.IO.File
Imports System.Net.Mail
Imports System.Data.SqlClient
Public Class PasswordChangeForm

	Public Sub New()

		' Llamada necesaria para Diseñador de Windows Forms.
		InitializeComponent()

		' Agregue cualquier inicialización después de la llamada a InitializeComponent().

	End Sub

	''' <summary>
	''' The caller must set this before the button is clicked, because SetPassword loads user data
	''' from it.
	''' </summary>
	Friend _filePath As String = ""
	''' <summary>
	''' This is filled only after a successful save and stays empty otherwise.
	''' </summary>
	Friend _confirmedPassword As String = ""

	Private Sub ButtonSetPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSetPassword.Click
	
		SetPassword()
	
	End Sub
	
	Private Sub ChangeOwnPassword()

	End Sub
	
	Private Sub SetPassword()
	
		Dim newPassword As String
		Dim confirmPassword As String
		Dim userData As AppStartup
		newPassword = TextBoxNewPassword1.Text
		confirmPassword = TextBoxNewPassword2.Text
		
		If newPassword<>confirmPassword Then
			MsgBox("Passwords do not match", MsgBoxStyle.Critical, "Error")
			Return
		End If
				
		If Not SelectionChecker.HasMinLength(newPassword, 4) Then
			MsgBox("Password to short",MsgBoxStyle.Information, "Error")
			Return
		End If
		
		Try
			userData=AppUtilities.LoadDataFile(_filePath)	
			If 	userData Is Nothing OrElse Not userData.IsValid Then
				MsgBox("User name data cannot be verified", MsgBoxStyle.Critical, "Error")
				Return	
			End If
				
			Dim checker As AccessChecker
			checker = AccessChecker.Create("Change password", "", userData.PendingPath, False)
				
			checker.Password = newPassword
			' The checker is created for the same pending path that Save writes to.
			DirectCast(checker, IEditable(Of AccessChecker)).Update()
			checker.Save(userData.PendingPath)
			MsgBox("Password have been changed", MsgBoxStyle.Information, "Information")
			
		Catch ex As Exception
			MsgBox("Password cannot be changed", MsgBoxStyle.Critical, "Error")
			Return
		End Try

		' This line is reached only when the try block finishes without returning.
		_confirmedPassword = newPassword

		DialogResult = System.Windows.Forms.DialogResult.OK
		Close()

	End Sub
	
	Private Sub PasswordChangeForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
	
		TextBoxNewPassword1.Focus()
	
	End Sub

	Private Sub PasswordChangeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' Both boxes are cleared on each load so earlier entries are not shown again.
		TextBoxNewPassword1.Text = ""
		TextBoxNewPassword2.Text = ""
    
	End Sub

End Class
