Namespace My.Resources
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("App.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend Property Culture As Global.System.Globalization.CultureInfo


        Friend ReadOnly Property LOGGING As String
            Get
                Return ResourceManager.GetString("LOGGING", Culture)
            End Get
        End Property

        Friend ReadOnly Property c1e7f8269a2ef9abb9ca8a9b0bf0e0833 As String
            Get
                Return ResourceManager.GetString("c1e7f8269a2ef9abb9ca8a9b0bf0e0833", Culture)
            End Get
        End Property

        Friend ReadOnly Property c26f82c07bda9285b8e4ed67be72cb182 As String
            Get
                Return ResourceManager.GetString("c26f82c07bda9285b8e4ed67be72cb182", Culture)
            End Get
        End Property

        Friend ReadOnly Property c2962f7d6abe9551d856ef4068cd6a928 As String
            Get
                Return ResourceManager.GetString("c2962f7d6abe9551d856ef4068cd6a928", Culture)
            End Get
        End Property

        Friend ReadOnly Property c2ebed095b5ed3da60a4330af687a4764 As String
            Get
                Return ResourceManager.GetString("c2ebed095b5ed3da60a4330af687a4764", Culture)
            End Get
        End Property

        Friend ReadOnly Property c3c014e05c9fbfd32aa3bd43455ca10dd As String
            Get
                Return ResourceManager.GetString("c3c014e05c9fbfd32aa3bd43455ca10dd", Culture)
            End Get
        End Property

        Friend ReadOnly Property c6180a680a9d2d4bea4c26250c42635cf As String
            Get
                Return ResourceManager.GetString("c6180a680a9d2d4bea4c26250c42635cf", Culture)
            End Get
        End Property

        Friend ReadOnly Property c9f8d7b20579d874870fa41ed15da1901 As String
            Get
                Return ResourceManager.GetString("c9f8d7b20579d874870fa41ed15da1901", Culture)
            End Get
        End Property

        Friend ReadOnly Property ca069b030ee64723a78b148cb35ff09dc As String
            Get
                Return ResourceManager.GetString("ca069b030ee64723a78b148cb35ff09dc", Culture)
            End Get
        End Property

        Friend ReadOnly Property cf102174a05490d6dc48c103019cc3a95 As String
            Get
                Return ResourceManager.GetString("cf102174a05490d6dc48c103019cc3a95", Culture)
            End Get
        End Property

        Friend ReadOnly Property OptionTeacherListForm_MsgBox_Delete_confirm As String
            Get
                Return ResourceManager.GetString("OptionTeacherListForm_MsgBox_Delete_confirm", Culture)
            End Get
        End Property

        Friend ReadOnly Property OptionTeacherListForm_MsgBox_Delete_failure_1 As String
            Get
                Return ResourceManager.GetString("OptionTeacherListForm_MsgBox_Delete_failure_1", Culture)
            End Get
        End Property

        Friend ReadOnly Property OptionTeacherListForm_MsgBox_Nodeletion As String
            Get
                Return ResourceManager.GetString("OptionTeacherListForm_MsgBox_Nodeletion", Culture)
            End Get
        End Property

        Friend ReadOnly Property OptionTeacherListForm_MsgBox_error_delete As String
            Get
                Return ResourceManager.GetString("OptionTeacherListForm_MsgBox_error_delete", Culture)
            End Get
        End Property

        Friend ReadOnly Property OptionTeacherListForm_Sure_to_delete As String
            Get
                Return ResourceManager.GetString("OptionTeacherListForm_Sure_to_delete", Culture)
            End Get
        End Property

        Friend ReadOnly Property OptionTeacherListForm_Teacher_label As String
            Get
                Return ResourceManager.GetString("OptionTeacherListForm_Teacher_label", Culture)
            End Get
        End Property
    End Module
End Namespace
