<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OperationsReport_Form
    Inherits Telbebex.Reports.BaseClasses.StandartReportsFilterForm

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

    Friend WithEvents tbDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDate As Telbebex.Controls.MILabel
    Friend WithEvents tbDocTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbDocFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblDocNumber As Telbebex.Controls.MILabel
    Friend WithEvents chbGoodCode As Telbebex.Controls.MICheckBox
    Friend WithEvents tbGoodCode As Telbebex.Controls.MITextBox
    Friend WithEvents lblGoodCode As Telbebex.Controls.MILabel
    Friend WithEvents tbGood As Telbebex.Controls.MITextBox
    Friend WithEvents lblGoodName As Telbebex.Controls.MILabel
    Friend WithEvents tbBarCode As Telbebex.Controls.MITextBox
    Friend WithEvents lblBarcode As Telbebex.Controls.MILabel
    Friend WithEvents chbBarcode As Telbebex.Controls.MICheckBox
    Friend WithEvents chbCatalog As Telbebex.Controls.MICheckBox
    Friend WithEvents tbCatalog As Telbebex.Controls.MITextBox
    Friend WithEvents lblCatalog As Telbebex.Controls.MILabel
    Friend WithEvents chbGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents tbGoodsGroup As Telbebex.Controls.MITextBox
    Friend WithEvents lblGroup As Telbebex.Controls.MILabel
    Friend WithEvents chbPartner As Telbebex.Controls.MICheckBox
    Friend WithEvents chbManufacturer As Telbebex.Controls.MICheckBox
    Friend WithEvents tbPartner As Telbebex.Controls.MITextBox
    Friend WithEvents tbManufacturer As Telbebex.Controls.MITextBox
    Friend WithEvents lblPartner As Telbebex.Controls.MILabel
    Friend WithEvents lblManufacturer As Telbebex.Controls.MILabel
    Friend WithEvents cmbObject As Telbebex.Controls.MIComboBox
    Friend WithEvents chbObject As Telbebex.Controls.MICheckBox
    Friend WithEvents lblObject As Telbebex.Controls.MILabel
    Friend WithEvents chbUser As Telbebex.Controls.MICheckBox
    Friend WithEvents tbUser As Telbebex.Controls.MITextBox
    Friend WithEvents lblUser As Telbebex.Controls.MILabel
    Friend WithEvents cmbQtty As Telbebex.Controls.MIComboBox
    Friend WithEvents chbQtty As Telbebex.Controls.MICheckBox
    Friend WithEvents tbQtty As Telbebex.Controls.MITextBox
    Friend WithEvents lblQtty As Telbebex.Controls.MILabel
    Friend WithEvents cmbPrice As Telbebex.Controls.MIComboBox
    Friend WithEvents tbPrice As Telbebex.Controls.MITextBox
    Friend WithEvents lblPrice As Telbebex.Controls.MILabel
    Friend WithEvents cmbSort As Telbebex.Controls.MIComboBox
    Friend WithEvents cmbReportType As Telbebex.Controls.MIComboBox
    Friend WithEvents ccbOperation As Telbebex.Controls.MICheckedComboBox
    Friend WithEvents lblSort As Telbebex.Controls.MILabel
    Friend WithEvents lblReportType As Telbebex.Controls.MILabel
    Friend WithEvents lblOperation As Telbebex.Controls.MILabel
    Friend WithEvents chbOperation As Telbebex.Controls.MICheckBox
    Friend WithEvents lblDocRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents lblDateRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents pnlLots As Telbebex.Controls.MIPanel
    Friend WithEvents lblEndDateRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents lblProductionDateRangeGlyph As Telbebex.Controls.MILabel
    Friend WithEvents chbEndDate As Telbebex.Controls.MICheckBox
    Friend WithEvents chbProductionDate As Telbebex.Controls.MICheckBox
    Friend WithEvents chbLocation As Telbebex.Controls.MICheckBox
    Friend WithEvents tbLocation As Telbebex.Controls.MITextBox
    Friend WithEvents lblLotLocation As Telbebex.Controls.MILabel
    Friend WithEvents tbEndDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbEndDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblEndDate As Telbebex.Controls.MILabel
    Friend WithEvents tbProductionDateTo As Telbebex.Controls.MITextBox
    Friend WithEvents tbProductionDateFrom As Telbebex.Controls.MITextBox
    Friend WithEvents lblProductionDate As Telbebex.Controls.MILabel
    Friend WithEvents chbSerial As Telbebex.Controls.MICheckBox
    Friend WithEvents tbSerial As Telbebex.Controls.MITextBox
    Friend WithEvents lblSerial As Telbebex.Controls.MILabel
    Friend WithEvents chbLot As Telbebex.Controls.MICheckBox
    Friend WithEvents tbLot As Telbebex.Controls.MITextBox
    Friend WithEvents lblLot As Telbebex.Controls.MILabel
    Friend WithEvents chbNote As Telbebex.Controls.MICheckBox
    Friend WithEvents tbNote As Telbebex.Controls.MITextBox
    Friend WithEvents lblNote As Telbebex.Controls.MILabel
    Friend WithEvents tbPartnerGroup As Telbebex.Controls.MITextBox
    Friend WithEvents lblPartnerGroup As Telbebex.Controls.MILabel
    Friend WithEvents chbPartnerGroup As Telbebex.Controls.MICheckBox
    Friend WithEvents lblState As Telbebex.Controls.MILabel
    Friend WithEvents cmbStatus As Telbebex.Controls.MIComboBox

End Class
