Imports System.Data.OleDb

Friend Module CommandHelper
    Public Sub PrepareParameters(ByVal parameters As OleDbParameterCollection)
        For Each p As OleDbParameter In parameters
            If p.Value Is Nothing Then p.Value = DBNull.Value
        Next
    End Sub

    Public Sub NormalizeParameters(ByVal parameters As OleDbParameterCollection)
        PrepareParameters(parameters)
    End Sub

    Public Sub ValidateParameters(ByVal parameters As OleDbParameterCollection)
        PrepareParameters(parameters)
    End Sub

    Public Sub DumpParameterInfo(ByVal parameters As OleDbParameterCollection)
        PrepareParameters(parameters)
        For Each p As OleDbParameter In parameters
            Debug.WriteLine(CStr(If(p.Value Is DBNull.Value, "", p.Value)))
        Next
    End Sub
End Module
