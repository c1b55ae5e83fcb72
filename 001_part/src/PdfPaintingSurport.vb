''' <summary>The line-wrapping helper GetLineTextNoneEnter makes; the wrap itself is measured there.</summary>
Friend Class PdfPaintingSurport
End Class
