''' <summary>
''' Binding subclass that changes database nulls into usable values and formats typed values as text
''' when a bound control reads a column, and parses money text back into a Decimal when the control
''' writes.
''' </summary>
Public Class ColumnBinding
    Inherits Binding

    Public Sub New(ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String)
        MyBase.New(propertyName, dataSource, dataMember)
    End Sub

    Protected Overrides Sub OnFormat(ByVal ev As System.Windows.Forms.ConvertEventArgs)
        ' A DBNull becomes an empty value of the wanted type, so no conversion error is raised: ""
        ' for text, False for check boxes, and otherwise zero converted to that type, e.g. 0D for
        ' a Decimal property.
        If TypeOf ev.Value Is DBNull Then
            If ev.DesiredType Is GetType(String) Then
                ev.Value = ""

            ElseIf ev.DesiredType Is GetType(Boolean) Then
                ev.Value = False

            Else
                ev.Value = Convert.ChangeType(0, ev.DesiredType)
            End If
            Exit Sub
        End If

        ' Only text targets are reformatted; integers and values for other target types pass
        ' through unchanged.
        If ev.DesiredType Is GetType(String) Then
            If TypeOf ev.Value Is Date Then
                ev.Value = DateToString(ev.Value, "", "")

            ElseIf TypeOf ev.Value Is Decimal Then
                ev.Value = MoneyToString(ev.Value, "")

            ElseIf TypeOf ev.Value Is Single Or TypeOf ev.Value Is Double Then
                ev.Value = DoubleToString(ev.Value, "", 4)
            End If
        End If
    End Sub

    Protected Overrides Sub OnParse(ByVal ev As System.Windows.Forms.ConvertEventArgs)
        If ev.DesiredType Is GetType(Decimal) Then
            ' Any other target type is left to the base Binding conversion.
            ev.Value = CDec(StringToMoney(CStr(ev.Value), 0))
        End If
    End Sub
End Class
