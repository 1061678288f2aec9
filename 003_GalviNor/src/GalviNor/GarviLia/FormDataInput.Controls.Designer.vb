Namespace GalviNor.GarviLia
Partial Class FormDataInput
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBoxInputColumns As System.Windows.Forms.GroupBox
    Friend WithEvents FrameInputColumns As System.Windows.Forms.GroupBox
    Public WithEvents CommandDataImport As System.Windows.Forms.Button
    Public WithEvents CommandRefFolder As System.Windows.Forms.Button
    Public WithEvents OptionDataImport As System.Windows.Forms.RadioButton
    Public WithEvents OptionDataOutput As System.Windows.Forms.RadioButton
    Public WithEvents OptionMapping As System.Windows.Forms.RadioButton
    Public WithEvents OptionDataInput As System.Windows.Forms.RadioButton
    Public WithEvents ComboOutputSheetName As System.Windows.Forms.ComboBox
    Public WithEvents ComboMappingSheetName As System.Windows.Forms.ComboBox
    Public WithEvents CommandSaveMapping As System.Windows.Forms.Button
    Public WithEvents CommandDataOutput As System.Windows.Forms.Button
    Public WithEvents TextImportFolder As System.Windows.Forms.TextBox
    Public WithEvents LabelMappingSheet As System.Windows.Forms.Label
    Public WithEvents LabelOutputTemplate As System.Windows.Forms.Label
    Friend WithEvents StatusStripInputData As System.Windows.Forms.StatusStrip
    Friend WithEvents HelpToolTip As System.Windows.Forms.ToolTip
    Public WithEvents ComboColumnValue As System.Windows.Forms.ComboBox
    Public WithEvents CommandSearchCondition As System.Windows.Forms.Button
    Public WithEvents CommandDeleteRow As System.Windows.Forms.Button
    Public WithEvents CommandCopy As System.Windows.Forms.Button
    Public WithEvents CommandDataInputSettings As System.Windows.Forms.Button
    Public WithEvents CommandNewRow As System.Windows.Forms.Button
    Public WithEvents CommandNext As System.Windows.Forms.Button
    Public WithEvents CommandPre As System.Windows.Forms.Button
    Public WithEvents TextTitleRow As System.Windows.Forms.TextBox
    Public WithEvents TextCurrentRow As System.Windows.Forms.TextBox
    Public WithEvents LabelTitleRow As System.Windows.Forms.Label
    Public WithEvents LabelCurrentRow As System.Windows.Forms.Label
    Friend WithEvents HScrollColumns As System.Windows.Forms.HScrollBar
    Friend WithEvents FolderDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ToolStripProgressBarDataInOut As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabelInout As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelStop As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ComboBoxImportType As System.Windows.Forms.ComboBox
End Class
End Namespace
