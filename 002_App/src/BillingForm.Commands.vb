' Holds the billing form's toolbar, save, export and print commands as WithEvents fields, so
' Handles clauses can bind to their events.
Imports System.Data.OleDb
Imports C1.Win.C1Input
Imports System.Drawing.Color
Imports Jasper.Data.Common
Imports Jasper.Data
Imports C1.Win.C1Command

Partial Public Class BillingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigning a new command to a WithEvents field moves its Handles-bound handlers from the old
    ''' object to the new one.
    ''' </summary>
    Private WithEvents ToolbarCommand As C1Command
    Private WithEvents SaveCommand As C1Command

    Private WithEvents ExportCommand2 As C1Command
    Private WithEvents PrintCommand As C1Command

End Class
