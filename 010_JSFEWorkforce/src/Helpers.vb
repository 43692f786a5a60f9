''' <summary>Combo boxes filled from code lists: each shows a blank first (chosen, it clears the field), unless blank is False, then the descriptions.</summary>
Public Class UiHelper
  Public Shared Sub InitialiseComboBox(cmb As ComboBox, list As List(Of XRefEntity), Optional blank As Boolean = True)
    cmb.Items.Clear()
    If blank Then cmb.Items.Add("")
    For Each item As XRefEntity In list
      cmb.Items.Add(item.description)
    Next
  End Sub

  Public Shared Function GetSelectedItemString(cmb As ComboBox) As String
    Return If(cmb.SelectedItem Is Nothing, "", cmb.SelectedItem.ToString)
  End Function

  Public Shared Function GetIdByDescription(list As List(Of XRefEntity), description As String) As String
    Dim item = list.FirstOrDefault(Function(x) x.description = description)
    Return If(item Is Nothing OrElse description = "", "", item.id)
  End Function

  Public Shared Function GetDescriptionById(list As List(Of XRefEntity), id As String) As String
    Dim item = list.FirstOrDefault(Function(x) x.id = Trim(id))
    Return If(item Is Nothing, "", item.description)
  End Function

  ''' <summary>The index of the code's description in the combo box, or -1.</summary>
  Public Shared Function GetComboBoxSelectedItem(cmb As ComboBox, id As String, list As List(Of XRefEntity)) As Integer
    If Trim(id) = "" Then Return -1
    Return cmb.Items.IndexOf(GetDescriptionById(list, id))
  End Function
End Class

''' <summary>Dates as text: "" stays "", anything else that is a date is written in the given form.</summary>
Public Class DateHelper
  Private Shared Function FormatDate(value As String, format As String) As String
    Dim d As Date
    If Not Date.TryParse(Trim(value), d) Then Return ""
    Return d.ToString(format, Globalization.CultureInfo.InvariantCulture)
  End Function

  Public Shared Function FormatDateStandard(value As String) As String
    Return FormatDate(value, "yyyy-MM-dd")
  End Function

  Public Shared Function FormatDateTimeStandard(value As String) As String
    Return FormatDate(value, "yyyy-MM-dd HH:mm:ss")
  End Function

  Public Shared Function FormatDateUk(value As String) As String
    Return FormatDate(value, "dd/MM/yyyy")
  End Function

  Public Shared Function FormatDateTimeUk(value As String) As String
    Return FormatDate(value, "dd/MM/yyyy HH:mm:ss")
  End Function
End Class

Public Class DbHelper
  ''' <summary>A flag stored as "1" is checked.</summary>
  Public Shared Function GetCheckedState(value As String) As Boolean
    Return Trim(value) = "1"
  End Function
End Class
