' Stands in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6), which is
' not to be had here: the Support functions, ListBoxItem, FixedLengthString and MBindingCollection
' the program calls.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support

        ''' <summary>
        ''' VB6's Format: date patterns take the VB6 tokens (m is a minute next to an hour or a
        ''' second, else a month; h is the 24-hour clock; n minutes; w the weekday, Sunday 1);
        ''' number patterns (sections split by ;) mean the same as in .NET. Strings are read as
        ''' dates or numbers first; one that is neither comes back unchanged.
        ''' </summary>
        Public Function Format(ByVal Expression As Object, ByVal Style As String) As String
            If Expression Is Nothing OrElse IsDBNull(Expression) Then Return ""
            Dim lData As Boolean = Style.ToLower.IndexOfAny("dmyhnsw".ToCharArray) >= 0
            If TypeOf Expression Is String Then
                If lData AndAlso IsDate(Expression) Then
                    Expression = CDate(Expression)
                ElseIf IsNumeric(Expression) Then
                    Expression = CDbl(Expression)
                Else
                    Return CStr(Expression)
                End If
            End If
            If lData Then
                If Not TypeOf Expression Is Date Then Expression = Date.FromOADate(CDbl(Expression))
                Return FormataData(CDate(Expression), Style)
            End If
            If TypeOf Expression Is Date Then Expression = CDate(Expression).ToOADate
            Return CType(Expression, IFormattable).ToString(Style, Nothing)
        End Function

        ' Rewrites a VB6 date pattern as a .NET one, run by run of the same letter.
        Private Function FormataData(ByVal pData As Date, ByVal pEstilo As String) As String
            Dim lPadrao As New System.Text.StringBuilder
            Dim lAnterior As Char = " "c
            Dim i As Integer = 0
            Do While i < pEstilo.Length
                Dim c As Char = Char.ToLower(pEstilo(i))
                Dim n As Integer = 1
                Do While i + n < pEstilo.Length AndAlso Char.ToLower(pEstilo(i + n)) = c
                    n += 1
                Loop
                Select Case c
                    Case "d"c, "y"c, "s"c
                        lPadrao.Append(c, n)
                    Case "h"c
                        lPadrao.Append("H"c, n)
                    Case "n"c
                        lPadrao.Append("m"c, n)
                    Case "m"c
                        Dim lMinuto As Boolean = n < 3 AndAlso (lAnterior = "h"c OrElse lAnterior = "s"c OrElse
                            pEstilo.Substring(i + n).ToLower.TrimStart(" :/-.,".ToCharArray).StartsWith("s"))
                        lPadrao.Append(If(lMinuto, "m"c, "M"c), n)
                    Case "w"c
                        lPadrao.Append("'" & Weekday(pData) & "'")
                    Case Else
                        If Char.IsLetter(c) Then lPadrao.Append("\"c)
                        lPadrao.Append(pEstilo(i), n)
                End Select
                If Char.IsLetter(c) Then lAnterior = c
                i += n
            Loop
            If lPadrao.Length = 1 Then lPadrao.Insert(0, "%")
            Return pData.ToString(lPadrao.ToString)
        End Function

        ''' <summary>The ItemData of a ListBox's or ComboBox's item (0 for an item without one).</summary>
        Public Function GetItemData(ByVal LstBox As System.Windows.Forms.Control, ByVal Index As Integer) As Integer
            Dim lItem As Object = CObj(LstBox).Items(Index)
            If TypeOf lItem Is ListBoxItem Then Return CType(lItem, ListBoxItem).ItemData
            Return 0
        End Function

        Private Function TwipsPorPixel(ByVal pHorizontal As Boolean) As Double
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(IntPtr.Zero)
                Return 1440 / If(pHorizontal, g.DpiX, g.DpiY)
            End Using
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * TwipsPorPixel(True)
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * TwipsPorPixel(False)
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Double
            Return X / TwipsPorPixel(True)
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            Return Y / TwipsPorPixel(False)
        End Function

    End Module

    ''' <summary>A list item carrying VB6's ItemData beside its text.</summary>
    Public Class ListBoxItem
        Public Property ItemString As String
        Public Property ItemData As Integer

        Public Sub New(ByVal ItemString As String, ByVal ItemData As Integer)
            Me.ItemString = ItemString
            Me.ItemData = ItemData
        End Sub

        Public Overrides Function ToString() As String
            Return ItemString
        End Function
    End Class

    ''' <summary>VB6's String * n: starts as n null characters; a value is padded with spaces or cut to n.</summary>
    Public Class FixedLengthString
        Private mTamanho As Integer
        Private mValor As String

        Public Sub New(ByVal MaxChars As Integer)
            mTamanho = MaxChars
            mValor = New String(ChrW(0), MaxChars)
        End Sub

        Public Property Value As String
            Get
                Return mValor
            End Get
            Set(ByVal pValor As String)
                mValor = Left(pValor & Space(mTamanho), mTamanho)
            End Set
        End Property
    End Class

    ''' <summary>The program only declares a field of this type (its ADO binding is gone).</summary>
    Public Class MBindingCollection
    End Class

End Namespace
