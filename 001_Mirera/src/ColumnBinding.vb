''' <summary>
''' Formats database values for Windows Forms controls and parses them back. DBNull becomes an empty
''' string, False or a zero of the control's type. Dates, money and floating values shown as text go
''' through Formats.
''' </summary>
Public Class ColumnBinding
	Inherits Binding
	
	Public Sub New(ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String)
		MyBase.New(propertyName, dataSource, dataMember)
	End Sub
		
	Protected Overrides Sub OnFormat(ByVal ev As ConvertEventArgs)
		If TypeOf ev.Value Is System.DBNull Then
			If ev.DesiredType Is GetType(String) Then
				ev.Value = ""
			ElseIf ev.DesiredType Is GetType(Boolean) Then
				ev.Value = False
			Else
				' Convert.ChangeType turns the integer 0 into the target type, for example 0D for
				' Decimal or 0.0 for Double.
				ev.Value = Convert.ChangeType(0, ev.DesiredType)
			End If
		Else
			If ev.DesiredType Is GetType(String) Then
				' Enhance formatting of any object set to a String.
				If TypeOf ev.Value Is DateTime Then
					ev.Value = Formats.DateToString(ev.Value, "", "")
				ElseIf TypeOf ev.Value Is Decimal Then
					ev.Value = Formats.MoneyToString(ev.Value, "")
				ElseIf TypeOf ev.Value Is Single Or TypeOf ev.Value Is Double Then
					ev.Value = Formats.DoubleToString(ev.Value, "", 4)
				End If
			End If
		End If
	End Sub
	
	Protected Overrides Sub OnParse(ByVal ev As ConvertEventArgs)
		If ev.DesiredType Is GetType(Decimal) Then
			ev.Value = CDec(Formats.StringToMoney(CStr(ev.Value), 0))
		End If
	End Sub
	
End Class
