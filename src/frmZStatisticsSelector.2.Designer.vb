Partial Class frmZStatisticsSelector
    Inherits System.Windows.Forms.Form

    Friend WithEvents gbInfo As System.Windows.Forms.GroupBox
    Friend WithEvents gbReceiptTimePeriod As System.Windows.Forms.GroupBox
    Friend WithEvents dtReceiptToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblReceiptToDate As System.Windows.Forms.Label
    Friend WithEvents dtReceiptFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblReceiptFromDate As System.Windows.Forms.Label
    Friend WithEvents gbReceiptsPath As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtReceiptPath As System.Windows.Forms.TextBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents fbdReceiptsPath As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnRestoreZsPath As System.Windows.Forms.Button
    Friend WithEvents chkReceiptTimePeriod As System.Windows.Forms.CheckBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents gbSource As System.Windows.Forms.GroupBox
    Friend WithEvents rdbReceiptfiles As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDatabase As System.Windows.Forms.RadioButton
    Friend WithEvents nudSingleValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCustomerCard As System.Windows.Forms.Label
    Friend WithEvents cbCustomerCard As System.Windows.Forms.ComboBox
    Friend WithEvents chkZTimePeriod As System.Windows.Forms.CheckBox
    Friend WithEvents gbZTimePeriod As System.Windows.Forms.GroupBox
    Friend WithEvents dtZToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblZToDate As System.Windows.Forms.Label
    Friend WithEvents dtZFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblZFromDate As System.Windows.Forms.Label
    Friend WithEvents txtValueRange As System.Windows.Forms.TextBox
    Friend WithEvents lblValueRange As System.Windows.Forms.Label
    Friend WithEvents lblSingleValue As System.Windows.Forms.Label
    Friend WithEvents chkExceptFor As System.Windows.Forms.CheckBox
    Friend WithEvents tmrFlash As System.Windows.Forms.Timer
    Friend WithEvents lblCustomisationItem As System.Windows.Forms.Label
    Friend WithEvents cbCustomisationItem As System.Windows.Forms.ComboBox
    Friend WithEvents lsbCustomisationItems As System.Windows.Forms.ListBox
    Friend WithEvents btnDelCustomisationItem As System.Windows.Forms.Button
    Friend WithEvents btnAddCustomisationItem As System.Windows.Forms.Button
    Friend WithEvents lblCustomisationPreferences As System.Windows.Forms.Label
    Friend WithEvents txtOrderNum As System.Windows.Forms.TextBox
End Class
