' The designers' resources: every designer type in the build is constructed without a resource error.
Public Class ResourceTests
    <Fact>
    Public Sub EveryDesignerTypeInTheBuildIsConstructed()
        Dim program As Reflection.Assembly = GetType(App.StringTable).Assembly
        Dim failures As New List(Of String)
        Dim built As Integer = 0
        For Each name As String In program.GetManifestResourceNames()
            Dim type As Type = program.GetType(name.Replace(".resources", ""))
            If type Is Nothing OrElse Not GetType(Control).IsAssignableFrom(type) OrElse type.GetConstructor(Type.EmptyTypes) Is Nothing Then Continue For
            Try
                CType(Activator.CreateInstance(type), Control).Dispose()
                built += 1
            Catch ex As Exception
                Dim inner As Exception = ex
                Do While inner IsNot Nothing
                    If TypeOf inner Is Resources.MissingManifestResourceException Then failures.Add(type.Name & ": " & inner.Message)
                    inner = inner.InnerException
                Loop
            End Try
        Next
        Assert.Empty(failures)
        Assert.True(built > 0)
    End Sub
End Class
