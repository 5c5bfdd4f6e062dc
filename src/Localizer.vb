Imports System.Globalization
Imports Syncfusion.Windows.Forms

''' <summary>
''' Gives the grid's own texts in Portuguese. An empty answer leaves the grid's own text.
''' </summary>
Public Class Localizer
    Implements ILocalizationProvider

    Public Function GetLocalizedString(culture As CultureInfo, name As String, control As Object) As String Implements ILocalizationProvider.GetLocalizedString
        Select Case name
            Case "FilterBarAll"
                Return "(Todos)"
        End Select
        Return String.Empty
    End Function
End Class
