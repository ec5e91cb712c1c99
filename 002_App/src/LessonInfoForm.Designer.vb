Imports System.ComponentModel
Imports JasperDataLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LessonInfoForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LessonInfoForm))
        Me.LabelPriceCaption = New System.Windows.Forms.Label()
        Me.LabelStudentName = New System.Windows.Forms.Label()
        Me.LabelStudentCaption = New System.Windows.Forms.Label()
        Me.LabelTime = New System.Windows.Forms.Label()
        Me.LabelTimeCaption = New System.Windows.Forms.Label()
        Me.LabelTeacher = New System.Windows.Forms.Label()
        Me.LabelTeacherCaption = New System.Windows.Forms.Label()
        Me.LabelStudio = New System.Windows.Forms.Label()
        Me.LabelStudioCaption = New System.Windows.Forms.Label()
        Me.LabelDate = New System.Windows.Forms.Label()
        Me.LabelDateCaption = New System.Windows.Forms.Label()
        Me.LabelPrice = New System.Windows.Forms.Label()
        Me.GroupBoxStudents = New System.Windows.Forms.GroupBox()
        Me.GridStudentList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBoxHistory = New System.Windows.Forms.GroupBox()
        Me.GridHistory = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.LabelInstrument = New System.Windows.Forms.Label()
        Me.LabelInstrumentCaption = New System.Windows.Forms.Label()
        Me.LabelCost = New System.Windows.Forms.Label()
        Me.GroupBoxLessonInfo = New System.Windows.Forms.GroupBox()
        Me.LabelLessonType = New System.Windows.Forms.Label()
        Me.LabelCostCaption = New System.Windows.Forms.Label()
        Me.ButtonViewProfile = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.GroupBoxStudents.SuspendLayout()
        CType(Me.GridStudentList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxHistory.SuspendLayout()
        CType(Me.GridHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxLessonInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelPriceCaption
        '
        resources.ApplyResources(Me.LabelPriceCaption, "LabelPriceLabel")
        Me.LabelPriceCaption.Name = "LabelPriceLabel"
        '
        'LabelStudentName
        '
        Me.LabelStudentName.BackColor = System.Drawing.Color.White
        Me.LabelStudentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStudentName, "LabelStatus")
        Me.LabelStudentName.Name = "LabelStatus"
        '
        'LabelStudentCaption
        '
        resources.ApplyResources(Me.LabelStudentCaption, "Label14")
        Me.LabelStudentCaption.Name = "Label14"
        '
        'LabelTime
        '
        Me.LabelTime.BackColor = System.Drawing.Color.White
        Me.LabelTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTime, "LabelTime")
        Me.LabelTime.Name = "LabelTime"
        '
        'LabelTimeCaption
        '
        resources.ApplyResources(Me.LabelTimeCaption, "Label6")
        Me.LabelTimeCaption.Name = "Label6"
        '
        'LabelTeacher
        '
        Me.LabelTeacher.BackColor = System.Drawing.Color.White
        Me.LabelTeacher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelTeacher, "LabelTeacher")
        Me.LabelTeacher.Name = "LabelTeacher"
        '
        'LabelTeacherCaption
        '
        resources.ApplyResources(Me.LabelTeacherCaption, "Label2")
        Me.LabelTeacherCaption.Name = "Label2"
        '
        'LabelStudio
        '
        Me.LabelStudio.BackColor = System.Drawing.Color.White
        Me.LabelStudio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelStudio, "LabelStudio")
        Me.LabelStudio.Name = "LabelStudio"
        '
        'LabelStudioCaption
        '
        resources.ApplyResources(Me.LabelStudioCaption, "Label3")
        Me.LabelStudioCaption.Name = "Label3"
        '
        'LabelDate
        '
        Me.LabelDate.BackColor = System.Drawing.Color.White
        Me.LabelDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelDate, "LabelDate")
        Me.LabelDate.Name = "LabelDate"
        '
        'LabelDateCaption
        '
        resources.ApplyResources(Me.LabelDateCaption, "Label4")
        Me.LabelDateCaption.Name = "Label4"
        '
        'LabelPrice
        '
        Me.LabelPrice.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.LabelPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelPrice, "LabelPrice")
        Me.LabelPrice.Name = "LabelPrice"
        '
        'GroupBoxStudents
        '
        Me.GroupBoxStudents.Controls.Add(Me.GridStudentList)
        resources.ApplyResources(Me.GroupBoxStudents, "GroupBox2")
        Me.GroupBoxStudents.Name = "GroupBox2"
        Me.GroupBoxStudents.TabStop = False
        '
        'GridStudentList
        '
        Me.GridStudentList.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.GridStudentList.AllowEditing = False
        resources.ApplyResources(Me.GridStudentList, "C1FlexGridStudentList")
        Me.GridStudentList.ExtendLastCol = True
        Me.GridStudentList.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GridStudentList.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.GridStudentList.Name = "C1FlexGridStudentList"
        Me.GridStudentList.Rows.Count = 4
        Me.GridStudentList.Rows.DefaultSize = 17
        Me.GridStudentList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridStudentList.ShowCursor = True
        '
        'GroupBoxHistory
        '
        resources.ApplyResources(Me.GroupBoxHistory, "GroupBoxHistory")
        Me.GroupBoxHistory.Controls.Add(Me.GridHistory)
        Me.GroupBoxHistory.Name = "GroupBoxHistory"
        Me.GroupBoxHistory.TabStop = False
        '
        'GridHistory
        '
        Me.GridHistory.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.GridHistory.AllowEditing = False
        resources.ApplyResources(Me.GridHistory, "C1FlexGridHistory")
        Me.GridHistory.ExtendLastCol = True
        Me.GridHistory.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GridHistory.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.GridHistory.Name = "C1FlexGridHistory"
        Me.GridHistory.Rows.Count = 4
        Me.GridHistory.Rows.DefaultSize = 17
        Me.GridHistory.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.GridHistory.ShowCursor = True
        Me.HelpProvider.SetShowHelp(Me.GridHistory, CType(resources.GetObject("C1FlexGridHistory.SetShowHelp"), Boolean))
        '
        'LabelInstrument
        '
        Me.LabelInstrument.BackColor = System.Drawing.Color.White
        Me.LabelInstrument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelInstrument, "LabelInstrument")
        Me.LabelInstrument.Name = "LabelInstrument"
        '
        'LabelInstrumentCaption
        '
        resources.ApplyResources(Me.LabelInstrumentCaption, "Label5")
        Me.LabelInstrumentCaption.Name = "Label5"
        '
        'LabelCost
        '
        Me.LabelCost.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.LabelCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelCost, "LabelCost")
        Me.LabelCost.Name = "LabelCost"
        '
        'GroupBoxLessonInfo
        '
        resources.ApplyResources(Me.GroupBoxLessonInfo, "GroupBoxLessonInfo")
        Me.GroupBoxLessonInfo.BackColor = System.Drawing.Color.LightBlue
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelLessonType)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelInstrument)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelInstrumentCaption)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelCost)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelCostCaption)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelPrice)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelPriceCaption)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelStudentName)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelStudentCaption)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelTime)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelTimeCaption)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelTeacher)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelTeacherCaption)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelStudio)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelStudioCaption)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelDate)
        Me.GroupBoxLessonInfo.Controls.Add(Me.LabelDateCaption)
        Me.GroupBoxLessonInfo.Name = "GroupBoxLessonInfo"
        Me.GroupBoxLessonInfo.TabStop = False
        '
        'LabelLessonType
        '
        Me.LabelLessonType.BackColor = System.Drawing.Color.White
        Me.LabelLessonType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelLessonType, "LabelLessonType")
        Me.LabelLessonType.Name = "LabelLessonType"
        '
        'LabelCostCaption
        '
        resources.ApplyResources(Me.LabelCostCaption, "LabelCostLabel")
        Me.LabelCostCaption.Name = "LabelCostLabel"
        '
        'ButtonViewProfile
        '
        resources.ApplyResources(Me.ButtonViewProfile, "ButtonViewProfile")
        Me.ButtonViewProfile.Name = "ButtonViewProfile"
        Me.ButtonViewProfile.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        resources.ApplyResources(Me.ButtonClose, "ButtonClose")
        Me.ButtonClose.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.UseVisualStyleBackColor = False
        '
        'LessonInfoForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonClose
        Me.Controls.Add(Me.GroupBoxStudents)
        Me.Controls.Add(Me.GroupBoxHistory)
        Me.Controls.Add(Me.GroupBoxLessonInfo)
        Me.Controls.Add(Me.ButtonViewProfile)
        Me.Controls.Add(Me.ButtonClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormLessonDetail_2014"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.GroupBoxStudents.ResumeLayout(False)
        CType(Me.GridStudentList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxHistory.ResumeLayout(False)
        CType(Me.GridHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxLessonInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelPriceCaption As System.Windows.Forms.Label
    Friend WithEvents LabelStudentName As System.Windows.Forms.Label
    Friend WithEvents LabelStudentCaption As System.Windows.Forms.Label
    Friend WithEvents LabelTime As System.Windows.Forms.Label
    Friend WithEvents LabelTimeCaption As System.Windows.Forms.Label
    Friend WithEvents LabelTeacher As System.Windows.Forms.Label
    Friend WithEvents LabelTeacherCaption As System.Windows.Forms.Label
    Friend WithEvents LabelStudio As System.Windows.Forms.Label
    Friend WithEvents LabelStudioCaption As System.Windows.Forms.Label
    Friend WithEvents LabelDate As System.Windows.Forms.Label
    Friend WithEvents LabelDateCaption As System.Windows.Forms.Label
    Friend WithEvents LabelPrice As System.Windows.Forms.Label
    Friend WithEvents GroupBoxStudents As System.Windows.Forms.GroupBox
    Friend WithEvents GridStudentList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBoxHistory As System.Windows.Forms.GroupBox
    Friend WithEvents GridHistory As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents LabelInstrument As System.Windows.Forms.Label
    Friend WithEvents LabelInstrumentCaption As System.Windows.Forms.Label
    Friend WithEvents LabelCost As System.Windows.Forms.Label
    Friend WithEvents GroupBoxLessonInfo As System.Windows.Forms.GroupBox
    Friend WithEvents LabelCostCaption As System.Windows.Forms.Label
    Friend WithEvents ButtonViewProfile As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents LabelLessonType As System.Windows.Forms.Label
End Class
