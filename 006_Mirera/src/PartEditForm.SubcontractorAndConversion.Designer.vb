Partial Class PartEditForm
    Inherits PageControl

    Friend WithEvents btU3 As Mirera.BButton
    Friend WithEvents bnQSubcont As Mirera.BButton
    Friend WithEvents btD3 As Mirera.BButton
    Friend WithEvents btP3 As Mirera.BButton
    Friend WithEvents BLabel8 As Mirera.BLabel
    Friend WithEvents tbSubcont As Mirera.BTextBox
    Friend WithEvents slHeader As Mirera.BLabel
    Friend WithEvents BLabel2 As Mirera.BLabel
    Friend WithEvents tbSupplierCode As Mirera.BTextBox
    Friend WithEvents BGroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents tbConversion As Mirera.BTextBox
    Friend WithEvents lbConvHelper As Mirera.BLabel
    Friend WithEvents lbUnitsHr As Mirera.BLabel
    Friend WithEvents lbHrsUnit As Mirera.BLabel
    Friend WithEvents tbConvResult As Mirera.BLabel
End Class
