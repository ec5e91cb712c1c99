''' <summary>
''' Wraps a LicenseManager2 as a License, reporting its Key as LicenseKey and disposing the manager
''' when this license is disposed.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Friend Class RuntimeLicense
	Inherits System.ComponentModel.License

	Private _manager As LicenseManager2

	Public Sub New(ByVal manager As LicenseManager2)
		Me._manager = manager
	End Sub

	Public Overrides ReadOnly Property LicenseKey As String
		Get
			Return _manager.Key
		End Get
	End Property

	Public Overrides Sub Dispose()
		_manager.Dispose()
	End Sub

	Public ReadOnly Property Owner As LicenseManager2
		Get
			Return _manager
		End Get
	End Property

End Class
