Imports System.Drawing.StringTrimming
Imports System.Drawing
Imports System.Drawing.Printing

Public Class PrintFacility

    ''' <summary>
    ''' One block of text with its font; PrintText trims Text as pages consume it and sets it to
    ''' Nothing once it is fully drawn.
    ''' </summary>
    Public Class PrintableText

        Public Text As String
        Public Font As System.Drawing.Font
        Public Sub New(ByVal t As String, ByVal f As System.Drawing.Font)
            Text = t
            Font = f
        End Sub


    End Class

    ''' <summary>
    ''' Call from each PrintPage event with the same array: sections emptied on earlier pages are
    ''' skipped, and each remaining one resumes where the previous page stopped.
    ''' </summary>
    Public Shared Sub PrintTextArray( _
            ByRef sections() As PrintableText, _
            ByVal ev As PrintPageEventArgs)
        Dim charsFitted As Integer
        Dim numLines, currentLine As Integer
        Dim maxLines As Single = 0
        Dim leftMargin As Integer
        Dim yPos As Single = 0
        Dim yTopMargin As Integer
        Dim printIt As String = Nothing
        Dim linesFilled As Integer

        numLines = 0
        leftMargin = ev.MarginBounds.Left
        yTopMargin = ev.MarginBounds.Top

        For currentLine = 0 To sections.Length - 1
            ' Line capacity and line spacing both use the first section's font height for every
            ' section; e.g. a 1000-unit margin height and a 20-unit font give 49 lines.
            maxLines = (ev.MarginBounds.Height / sections(0).Font.GetHeight(ev.Graphics)) - 1

            If numLines < maxLines And Not sections(currentLine).Text Is Nothing Then

                'calculate a y position
                yPos = yTopMargin + (numLines * sections(0).Font.GetHeight(ev.Graphics))

                linesFilled = PrintText(ev, sections(currentLine), yPos)

                'now add the number of lines that were filled with text
                'for this section to our numLines
                numLines += linesFilled
            End If

            ' Runs after every section, so the last section decides: a page whose line count
            ' reached the capacity asks for another page, otherwise printing stops.
            If numLines < maxLines Then
                'there's more space, but we have no more data, so don't ask for more pages
                ev.HasMorePages = False
            Else
                ev.HasMorePages = True
            End If

        Next

    End Sub

    ''' <summary>
    ''' Measures how much of the section fits between yStartPos and the bottom margin, draws only
    ''' that, and writes the unprinted rest back into the section; returns the lines used, at least
    ''' 1. section.Text must not be Nothing, because String.Copy needs a string.
    ''' </summary>
    Public Shared Function PrintText(ByVal e As PrintPageEventArgs, _
      ByRef section As PrintableText, _
      ByVal yStartPos As Single) As Integer
        Dim IeCount As Integer
        Dim strMeasure As String = String.Copy(section.Text)
        Dim g As Graphics = e.Graphics
        Dim m As Margins = e.PageSettings.Margins
        Dim sFormat As StringFormat = StringFormat.GenericTypographic
        Dim sizeF As SizeF
        Dim LinesFilled As Integer
        Dim rect As RectangleF

        sFormat.Trimming = StringTrimming.Word

        ' Height is the margin bottom minus yStartPos, so text never runs below the bottom margin.
        rect = New RectangleF(e.MarginBounds.Left, _
            yStartPos, _
            e.MarginBounds.Width, _
            (e.MarginBounds.Height - yStartPos) + e.MarginBounds.Top)

        g.MeasureString(strMeasure, section.Font, rect.Size, sFormat, _
                    IeCount, LinesFilled)

        If IeCount < strMeasure.Length Then
            'the entire string can't fit, store the appropriate part in our class for the next page
            section.Text = section.Text.Substring(IeCount)
            'and cut our string for this round
            strMeasure = strMeasure.Substring(0, IeCount)
        Else
            'the string can fit entirely. no more text for this part
            section.Text = Nothing
        End If

        'Draw the text
        g.DrawString(strMeasure, section.Font, Brushes.Black, rect, sFormat)

        ' Counts at least one line, so an empty section still moves the next one down.
        If LinesFilled = 0 Then LinesFilled = 1

        Return LinesFilled
    End Function
End Class
