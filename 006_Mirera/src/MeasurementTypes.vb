''' <summary>
''' Part types by how a part is measured, as indexes into PartTypes' texts: a line item is an
''' amount in dollars, and month types are priced by the hour at a labour rate.
''' </summary>
Public Enum MeasurementTypes As Integer
    LineItem = Constants.PartType.Dollar
    MonthTypes = Constants.PartType.Hour
End Enum
