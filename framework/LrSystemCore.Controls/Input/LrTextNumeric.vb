Imports System.Globalization

Namespace LrSystemCore

    ''' <summary>A number box: accepts only the characters of a number, shows LrGiaTri with the pattern
    ''' LrDinhDangNhap ("###", "###,#", "# ##0,0": the "," or "." that is not the group separator marks the
    ''' decimals, "#" optional and "0" fixed digits) grouped by LrPhanCachNhom, and LrGiaTriKhong for zero.</summary>
    Public Class LrTextNumeric
        Inherits TextBox

        Private _dangGan As Boolean
        Private _giaTriCu As Double

        Public Event ValueChanged As EventHandler

        Public Sub New()
            TextAlign = HorizontalAlignment.Right
        End Sub

        Public Property LrKieuNhapSo As KieuNhapSo = KieuNhapSo.So
        ''' <summary>False refuses a minus sign.</summary>
        Public Property LrNhapSoAm As Boolean = True
        Public Property LrDinhDangNhap As String = ""
        Public Property LrPhanCachNhom As String = " "
        ''' <summary>The text shown for zero; Nothing shows the formatted zero.</summary>
        Public Property LrGiaTriKhong As String

        ''' <summary>The decimal mark, and the numbers of optional and fixed decimals, read from the pattern.</summary>
        Private Sub DocMau(ByRef dau As String, ByRef soLe As Integer, ByRef soLeCoDinh As Integer)
            Dim mau As String = If(LrDinhDangNhap, "")
            Dim i As Integer = Math.Max(If(LrPhanCachNhom = ",", -1, mau.LastIndexOf(","c)), If(LrPhanCachNhom = ".", -1, mau.LastIndexOf("."c)))
            dau = If(i >= 0, mau(i).ToString(), If(LrPhanCachNhom = ",", ".", ","))
            Dim le As String = If(i >= 0, mau.Substring(i + 1), "")
            soLe = le.Count(Function(c) c = "#"c OrElse c = "0"c)
            soLeCoDinh = le.Count(Function(c) c = "0"c)
        End Sub

        ''' <summary>The number typed (0 when empty or not a number); setting it shows it formatted.</summary>
        Public Property LrGiaTri As Double
            Get
                Dim s As String = Text.Trim()
                If LrPhanCachNhom <> "" Then s = s.Replace(LrPhanCachNhom, "")
                s = s.Replace(",", ".")
                Dim v As Double
                If Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, v) Then Return v
                Return 0
            End Get
            Set(value As Double)
                _dangGan = True
                Text = If(value = 0 AndAlso LrGiaTriKhong IsNot Nothing, LrGiaTriKhong, DinhDang(value))
                _dangGan = False
                BaoThayDoi()
            End Set
        End Property

        ''' <summary>Empty text (a DBNull value's ToString, a cleared box) shows the box's zero: LrGiaTriKhong, else the
        ''' formatted 0 (003 frmKetThucTM reads CDbl(Text) of boxes filled from a row).</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = If(String.IsNullOrEmpty(value), If(LrGiaTriKhong, DinhDang(0)), value)
            End Set
        End Property

        Private Function DinhDang(value As Double) As String
            Dim dau As String = "", soLe, coDinh As Integer
            DocMau(dau, soLe, coDinh)
            Dim s As String = Math.Abs(Math.Round(value, soLe)).ToString("F" & soLe, CultureInfo.InvariantCulture)
            Dim p As String() = s.Split("."c)
            Dim nguyen As String = p(0), le As String = If(p.Length > 1, p(1), "")
            Do While le.Length > coDinh AndAlso le.EndsWith("0")
                le = le.Substring(0, le.Length - 1)
            Loop
            If LrPhanCachNhom <> "" Then
                For k As Integer = nguyen.Length - 3 To 1 Step -3
                    nguyen = nguyen.Insert(k, LrPhanCachNhom)
                Next
            End If
            Return If(value < 0 AndAlso Math.Round(value, soLe) <> 0, "-", "") & nguyen & If(le = "", "", dau & le)
        End Function

        Private Sub BaoThayDoi()
            Dim v As Double = LrGiaTri
            If v = _giaTriCu Then Return
            _giaTriCu = v
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
                Dim dau As String = "", soLe, coDinh As Integer
                DocMau(dau, soLe, coDinh)
                Dim c As String = e.KeyChar.ToString()
                Dim choPhep As Boolean = (c = "-" AndAlso LrNhapSoAm AndAlso LrKieuNhapSo <> KieuNhapSo.SoDuong AndAlso SelectionStart = 0 AndAlso Not Text.Contains("-")) _
                    OrElse ((c = "," OrElse c = ".") AndAlso c <> LrPhanCachNhom AndAlso soLe > 0 AndAlso Not Text.Contains(dau)) _
                    OrElse (LrPhanCachNhom <> "" AndAlso c = LrPhanCachNhom)
                If Not choPhep Then e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnValidated(e As EventArgs)
            ' Leaving the box rewrites the number in its pattern.
            If Not [ReadOnly] AndAlso Text.Trim() <> "" Then LrGiaTri = LrGiaTri
            MyBase.OnValidated(e)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If Not _dangGan Then BaoThayDoi()
        End Sub
    End Class

End Namespace
