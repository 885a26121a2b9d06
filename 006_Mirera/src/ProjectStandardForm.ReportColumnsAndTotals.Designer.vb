Partial Public Class ProjectStandardForm
    Inherits Mirera.PageControl

    Friend WithEvents chbSubCost As System.Windows.Forms.CheckBox
    Friend WithEvents chbFinHrs As System.Windows.Forms.CheckBox
    Friend WithEvents chbMaterialSum As System.Windows.Forms.CheckBox
    Friend WithEvents chbRlHrs As System.Windows.Forms.CheckBox
    Friend WithEvents chbCoCost As System.Windows.Forms.CheckBox
    Friend WithEvents chbLabHrs As System.Windows.Forms.CheckBox
    Friend WithEvents bnViewTable2 As BButtonViewReport
    Friend WithEvents chbSubCont As System.Windows.Forms.CheckBox
    Friend WithEvents chbLabor As System.Windows.Forms.CheckBox
    Friend WithEvents chbSupplierN As System.Windows.Forms.CheckBox
    Friend WithEvents chbPartN As System.Windows.Forms.CheckBox
    Friend WithEvents chbDesc As System.Windows.Forms.CheckBox
    Friend WithEvents chbCategory As System.Windows.Forms.CheckBox
    Friend WithEvents chbTotal As System.Windows.Forms.CheckBox
    Friend WithEvents chbQty As System.Windows.Forms.CheckBox
    Friend WithEvents bnViewTable As BButtonViewReport
    Friend WithEvents chbMaterial As System.Windows.Forms.CheckBox
    Friend WithEvents pnProjectTotals As System.Windows.Forms.Panel
    Friend WithEvents udPercentMarkup As System.Windows.Forms.NumericUpDown
    Friend WithEvents slPercent As System.Windows.Forms.Label
    Friend WithEvents tbTotal As BTextBox
    Friend WithEvents lbTotal As BLabel
    Friend WithEvents tbMarkup As BTextBox
    Friend WithEvents slMarkup As BLabel
    Friend WithEvents tbBaseBid As BTextBox
    Friend WithEvents slBaseBid As BLabel

End Class
