' Font families of the printed monthly report.
Friend NotInheritable Class FONT_NAME
    Public Const TIMES_NEW_ROMAN As String = "Times New Roman"
    Public Const S_GIOTRINH As String = "Microsoft Sans Serif"
End Class
