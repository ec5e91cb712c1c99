' Controls the form's handlers name that no designer part declares.
Partial Public Class EntryForm
    Friend WithEvents ShowDetailsCommand As New C1.Win.C1Command.C1Command
    Friend WithEvents EditCommand As New C1.Win.C1Command.C1Command
    Friend WithEvents CountItemsCommand As New C1.Win.C1Command.C1Command
    Friend WithEvents AddItemCommand As New C1.Win.C1Command.C1Command
    Friend WithEvents CancelCommand As New C1.Win.C1Command.C1Command
    Friend WithEvents RequiredCheckBox As New CheckBox
    Friend WithEvents OptionCheckBox As New CheckBox
End Class
