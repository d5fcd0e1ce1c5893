Option Compare Text

Imports System.Drawing
Imports System.Drawing.Printing

'This PrintArrayOfStrings class takes an array of strings and prints it.
'The class provides two constructor functions so that a PrintFont may be
'optionally passed OR not passed.
Public Class PrintArrayOfStrings

    ''' <summary>
    ''' Holds the caller's array reference and copies no elements, because assigning an array in
    ''' Visual Basic copies only the reference.
    ''' </summary>
    Private pArrayOfStrings() As String     'local copy of the array that repersents the report
    Private pPrintFont As Font              'local copy of the printing font
    ''' <summary>
    ''' Starts at zero and is kept across PrintPage calls, so each new page resumes at the first
    ''' line the previous page did not print.
    ''' </summary>
    Private pCurrentLine As Integer         'used to control printing as we go along
    ''' <summary>
    ''' An empty array gives -1 here, so no line is drawn and a single blank page comes out.
    ''' </summary>
    Private pArrayOfStrings_UpperBound As Integer   'the most common loop end value
    '-------------------------------------------------------------------------------------------
    Public Sub New(ByVal ArrayOfStrings() As String)
        'when not printing font is passed, we use a default
        'is simply calls the alternate constructor passing a default value of Arial 10pt.
        Me.New(ArrayOfStrings, New Font("Arial", 10))
        ' Printing is over once the constructor has run, so the default font can go.
        pPrintFont.Dispose()
    End Sub
    '-------------------------------------------------------------------------------------------
    Public Sub New(ByVal ArrayOfStrings() As String, ByVal PrintFont As Font)
        ' A Nothing array fails at GetUpperBound below, outside the Try, so that exception reaches
        ' the caller rather than the message box.
        MyBase.New()

        'we need a local copy of the array so that
        'our print page method can access the datainside
        pArrayOfStrings = ArrayOfStrings

        'we need a local copy of the font too
        pPrintFont = PrintFont

        'to reduce code size and be more readable
        'we also get a copy of the proper upperbound to use
        pArrayOfStrings_UpperBound = pArrayOfStrings.GetUpperBound(0)

        ' Printing runs inside the constructor: Print returns only after every PrintPage event has
        ' run, so creating the object is the whole print job.
        Try
            Using pd As New PrintDocument
                ' The handler must be attached before Print, since Print raises the PrintPage events
                ' itself.
                AddHandler pd.PrintPage, AddressOf PrintPage
                pd.Print()
            End Using
        Catch ex As Exception
            ' Printing errors are shown here and not rethrown, so the constructor still completes
            ' normally.
            MessageBox.Show("An error occurred printing. " & ex.Message)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    Private Sub PrintPage(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        'PrintPage is a method which handles the printpage event of the printdocument object
        'we use it to provide the printing of the array of strings

        'MyRowNumber is used to control printing of the array provided on each page
        'and is zero based to match the required zero base of the array datatype
        Dim MyRowNumber As Integer = 0

        'MyY is our Y location position on the Page being printed
        Dim MyY As Single = 0

        'MyX is out left print location on the page
        'it uses ev.MarginBounds.Left as the starting location
        Dim MyX As Single = ev.MarginBounds.Left

        'MyTop is the margin distance from the top of the page
        Dim MyTop As Single = ev.MarginBounds.Top

        'MyPageLines is a leader to this loop that halts the loop when the printint extends below the print margin
        'MyPageLines is calculated by dividing the available printable height on the page by the height
        'of the printfont -- hereby defining how many lines of text we can print on a given page
        Dim MyPageLines As Single = ev.MarginBounds.Height / pPrintFont.GetHeight(ev.Graphics)

        'while we've no reached the end of our printable page
        'and we've not reached the end of our array
        'do the following to setup and print the next line in the array
        While MyRowNumber < MyPageLines And pCurrentLine <= pArrayOfStrings_UpperBound

            'get our line of text for the current line
            Dim MyCurrentText As String = pArrayOfStrings(pCurrentLine)

            'MyY is our Y position on the page that we are currently printing
            'it is equal to the top margin setting of the printpage event, plus the current row number
            'multiplied by the current height of the text we are about to print
            MyY = MyTop + (MyRowNumber * pPrintFont.GetHeight(ev.Graphics))

            'this overload is the easiest to use
            ev.Graphics.DrawString(MyCurrentText, pPrintFont, Brushes.Black, MyX, MyY)

            'we increment our location of print now so that the next text print location
            'is available too.

            MyRowNumber += 1
            pCurrentLine += 1

        End While

        'here we compare our local varible for current line of text
        'with our array's upperbound to indicate to the printdocument object
        'if one more print page event should be fired
        ev.HasMorePages = pCurrentLine <= pArrayOfStrings_UpperBound

    End Sub
    '-------------------------------------------------------------------------------------------
End Class
'-------------------------------------------------------------------------------------------
