Imports System.Globalization

Namespace LrSystemCore
    Public Module ModDocSo
        ''' <summary>
        ''' Digit words indexed by the digit value 0 to 9; item 0 also gives the whole reading of a
        ''' zero amount.
        ''' </summary>
        Private ReadOnly ChuSo() As String = {"không", "một", "hai", "ba", "bốn", "năm", "sáu", "bảy", "tám", "chín"}
        Private ReadOnly DonViNhom() As String = {"", " nghìn", " triệu", " tỷ"}

        ''' <summary>
        ''' The amount in Vietnamese words, first letter upper case; with donVi the currency word "đồng" is
        ''' added. Only the whole part is read; text that is no number gives "".
        ''' </summary>
        Public Function DocSo(ByVal value As Object, Optional ByVal donVi As Boolean = True) As String
            Dim d As Decimal
            If Not ModHieuSys.ToDecimal(value, d) Then Return ""
            Dim so = Math.Truncate(Math.Abs(d))
            Dim s As String
            If so = 0 Then
                s = ChuSo(0)
            Else
                Dim nhom As New List(Of Integer)
                ' Splits the amount into groups of three digits, lowest group first: 1,005,000
                ' gives 0, 5, 1.
                While so > 0
                    nhom.Add(CInt(so Mod 1000))
                    so = Math.Truncate(so / 1000)
                End While
                Dim words As New List(Of String)
                For i = nhom.Count - 1 To 0 Step -1
                    If nhom(i) = 0 Then Continue For
                    ' Group i takes the word of i Mod 3 plus one tỷ per three whole groups below
                    ' it: i = 4 gives nghìn tỷ.
                    Dim unit = DonViNhom(i Mod 3) & String.Concat(Enumerable.Repeat(" tỷ", i \ 3))
                    ' Every group but the highest reads its hundreds, so 1,005,000 becomes một
                    ' triệu không trăm linh năm nghìn.
                    words.Add(DocBaSo(nhom(i), i < nhom.Count - 1) & unit)
                Next
                s = String.Join(" ", words)
            End If
            ' The sign was dropped before splitting and comes back here as a word.
            If d < 0 Then s = "âm " & s
            If donVi Then s &= " đồng"
            Return Char.ToUpper(s(0)) & s.Substring(1)
        End Function

        ''' <summary>One group of three digits; full reads the hundreds even when they are 0.</summary>
        Private Function DocBaSo(ByVal n As Integer, ByVal full As Boolean) As String
            Dim tram = n \ 100, chuc = (n \ 10) Mod 10, dv = n Mod 10
            Dim w As New List(Of String)
            If full OrElse tram > 0 Then w.Add(ChuSo(tram) & " trăm")
            If chuc = 0 Then
                ' Linh fills a zero tens only after spoken hundreds: 105 gives một trăm linh năm,
                ' a leading 5 just năm.
                If dv > 0 AndAlso w.Count > 0 Then w.Add("linh")
            ElseIf chuc = 1 Then
                w.Add("mười")
            Else
                w.Add(ChuSo(chuc) & " mươi")
            End If
            ' A unit 1 reads mốt after tens of 20 and up, and a 5 reads lăm after any tens: 21 hai
            ' mươi mốt, 15 mười lăm, 11 mười một.
            If dv = 1 AndAlso chuc >= 2 Then
                w.Add("mốt")
            ElseIf dv = 5 AndAlso chuc >= 1 Then
                w.Add("lăm")
            ElseIf dv > 0 Then
                w.Add(ChuSo(dv))
            End If
            Return String.Join(" ", w)
        End Function
    End Module
End Namespace
