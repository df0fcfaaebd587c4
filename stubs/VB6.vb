' Stand-in for the VB6 compatibility library, which is not to be had here: only the members that
' Form1 calls, written from its calls.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' A string that always holds exactly the length it was made with.
    ''' </summary>
    Public Class FixedLengthString
        Dim length As Integer
        Dim text As String

        Public Sub New(ByVal length As Integer)
            Me.length = length
            Value = ""
        End Sub

        ''' <summary>
        ''' Pads with spaces or cuts to the fixed length.
        ''' </summary>
        Public Property Value() As String
            Get
                Return text
            End Get
            Set(ByVal newValue As String)
                text = Left(newValue & Space(length), length)
            End Set
        End Property
    End Class

    Public Module Support

        ''' <summary>
        ''' Formats a date with the VB6 tokens mmmm, dd, yyyy, AM/PM, h and mm (minutes right after
        ''' h, else the month). Any other character is copied as it is.
        ''' </summary>
        Public Function Format(ByVal expression As Object, ByVal style As String) As String
            Dim d As Date = CDate(expression)
            Dim twelveHour As Boolean = style.Contains("AM/PM")
            Dim afterHour As Boolean = False
            Dim result As New System.Text.StringBuilder
            Dim i As Integer = 0
            Do While i < style.Length
                Dim rest As String = style.Substring(i)
                If rest.StartsWith("mmmm") Then
                    result.Append(MonthName(d.Month)) : i += 4 : afterHour = False
                ElseIf rest.StartsWith("yyyy") Then
                    result.Append(d.Year.ToString("0000")) : i += 4 : afterHour = False
                ElseIf rest.StartsWith("AM/PM") Then
                    result.Append(If(d.Hour < 12, "AM", "PM")) : i += 5 : afterHour = False
                ElseIf rest.StartsWith("dd") Then
                    result.Append(d.Day.ToString("00")) : i += 2 : afterHour = False
                ElseIf rest.StartsWith("mm") Then
                    result.Append(If(afterHour, d.Minute, d.Month).ToString("00")) : i += 2 : afterHour = False
                ElseIf rest.StartsWith("h") Then
                    result.Append(If(twelveHour, (d.Hour + 11) Mod 12 + 1, d.Hour)) : i += 1 : afterHour = True
                Else
                    result.Append(style(i)) : i += 1
                End If
            Loop
            Return result.ToString()
        End Function

        ''' <summary>
        ''' Replaces the list's item at index, or appends when index is the item count.
        ''' </summary>
        Public Sub SetItemString(ByVal list As System.Windows.Forms.ListBox, ByVal index As Integer, ByVal text As String)
            If index = list.Items.Count Then
                list.Items.Add(text)
            Else
                list.Items(index) = text
            End If
        End Sub
    End Module
End Namespace
