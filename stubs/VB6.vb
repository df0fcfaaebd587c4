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
