Imports LrSystemCore
Imports CommonPrint
Imports CommonComponents

Partial Public Class PrtDocumentConverter
	''' <summary>
	''' Kết xuất dữ liệu burrer của cell Trong PrtDocumentCell thành
	''' dữ liệu theo cấu trúc của clsPrint.Columns.
	''' Các tính toán dựa vào clsPrint.Pages.
	''' </summary>
	''' <param name="docCell">Cell trong PrtDocument.</param>
	''' <param name="clsCell">Cell tương ứng trong clsPrint.</param>
	''' <param name="clsPage">Tham chiếu đến page cấp trên của cell này
	''' trong CLSPrint.</param>
	Protected Overridable Sub SetDocCellBorderToClsPrintCell(
		ByVal docCell As PrtDocumentCell,
		ByRef clsCell As clsPrint.Columns,
		ByVal clsPage As clsPrint.Pages)

		' One weight and one colour are used for all four edges.
		clsCell.Day = docCell.BorderWeight
		clsCell.MauX1 = docCell.BorderColor
		clsCell.MauX2 = docCell.BorderColor
		clsCell.MauY1 = docCell.BorderColor
		clsCell.MauY2 = docCell.BorderColor

		' A hidden edge still gets a valid DashStyle (Solid), and LineX1 = False is what turns the
		' edge off. A visible style is passed through as is.
		If docCell.BorderTopStyle = ContentHelper.CellBorderStyles.None Then
			clsCell.NetX1 = Drawing2D.DashStyle.Solid
			clsCell.LineX1 = False
		Else
			clsCell.NetX1 = docCell.BorderTopStyle
			clsCell.LineX1 = True
		End If

		If docCell.BorderBottomStyle = ContentHelper.CellBorderStyles.None Then
			clsCell.NetX2 = Drawing2D.DashStyle.Solid
			clsCell.LineX2 = False
		Else
			clsCell.NetX2 = docCell.BorderBottomStyle
			clsCell.LineX2 = True
		End If

		If docCell.BorderLeftStyle = ContentHelper.CellBorderStyles.None Then
			clsCell.NetY1 = Drawing2D.DashStyle.Solid
			clsCell.LineY1 = False
		Else
			clsCell.NetY1 = docCell.BorderLeftStyle
			clsCell.LineY1 = True
		End If

		If docCell.BorderRightStyle = ContentHelper.CellBorderStyles.None Then
			clsCell.NetY2 = Drawing2D.DashStyle.Solid
			clsCell.LineY2 = False
		Else
			clsCell.NetY2 = docCell.BorderRightStyle
			clsCell.LineY2 = True
		End If

	End Sub

	''' <summary>
	''' Chuyển ContentAlignment của LrPrint sang ContentAlignment của PrintDocument.
	''' </summary>
	''' <param name="align">Giá trị ContentAlignment của LrPrint.</param>
	''' <param name="rotateAngle">Góc xoay của cell/Page.</param>
	''' <returns>Trả về giá trị ContentAlignment mới.</returns>
	Protected Overridable Function ClsPrintAlignToPrtAlign(
		ByVal align As ContentAlignment, ByVal rotateAngle As Single) As ContentAlignment

		'ContentAlignment value definitions:
		'	1 - 2 - 3
		'	8         4
		'	7 - 6 - 5
		'Scenarios:
		' If align is Center then return directly
		' If rotateAngle is not divisible by 90, then return directly
		If align = ContentAlignment.MiddleCenter Then Return align
		' A zero angle, or one that is not a whole multiple of 90 (for example 45 or 90.5),
		' returns the alignment unchanged. Larger multiples such as 450 are reduced below.
		If rotateAngle <> 0 AndAlso rotateAngle Mod 90 = 0 Then
		Else
			Return align
		End If

		Dim alignNum As Integer = AlignmentToNum(align)
		Dim adjustAngle = rotateAngle Mod 360 'Adjust the angle before determining it

		' Each 90 degrees moves two places around the 1 to 8 ring, and 180 moves four. Because Mod
		' keeps the sign, 450 becomes 90 and -450 becomes -90. Exactly 360 matches no branch and
		' leaves the value unchanged.
		If adjustAngle = 90 OrElse adjustAngle = -(270) Then
			'Angle is 90 degree
			alignNum -= 2
		ElseIf adjustAngle = 180 OrElse adjustAngle = -(180) Then
			'Angle is 180 degree
			alignNum += 4
		ElseIf adjustAngle = 270 OrElse adjustAngle = -(90) Then
			'Angle is 270 degree
			alignNum += 2
		End If

		' The shift is at most 4, so alignNum stays within -1 to 12 and one wrap brings it back
		' into 1 to 8. For example, BottomRight 7 + 4 = 11 gives 3 (TopLeft), and BottomLeft 1 - 2
		' = -1 gives 7 (BottomRight). A value of exactly 8 is not above 8, so it stays 8.
		If alignNum > 8 Then
			alignNum = alignNum Mod 8
		ElseIf alignNum <= 0 Then
			alignNum = 8 + alignNum
		End If

		Return NumToAlignment(alignNum)
	End Function

	''' <summary>
	''' Chuyển ContentAlignment của PrintDocument sang ContentAlignment của LrPrint.
	''' </summary>
	''' <param name="align">Giá trị ContentAlignment của PrintDocument.</param>
	''' <param name="rotateAngle">Góc xoay của cell/Page.</param>
	''' <returns>Trả về giá trị ContentAlignment mới.</returns>
	Protected Overridable Function PrtAlignToClsPrintAlign(ByVal align As ContentAlignment, ByVal rotateAngle As Single) As ContentAlignment
		'ContentAlignment value definitions:
		'	1 - 2 - 3
		'	8         4
		'	7 - 6 - 5
		'Scenarios:
		' If align is Center then return directly
		' If rotateAngle is not divisible by 90, then return directly
		If align = ContentAlignment.MiddleCenter Then Return align
		If rotateAngle <> 0 AndAlso rotateAngle Mod 90 = 0 Then
		Else
			Return align
		End If

		Dim alignNum As Integer = AlignmentToNum(align)
		Dim adjustAngle = rotateAngle Mod 360 'Adjust the angle before determining it

		' This turns the other way from ClsPrintAlignToPrtAlign, so converting one way and back
		' gives the starting alignment. For example, at 90 degrees TopLeft 3 becomes BottomLeft 1
		' one way, and 1 + 2 = 3 on the way back.
		If adjustAngle = 90 OrElse adjustAngle = -(270) Then
			'Angle is 90 degree
			alignNum += 2
		ElseIf adjustAngle = 180 OrElse adjustAngle = -(180) Then
			'Angle is 180 degree
			alignNum += 4
		ElseIf adjustAngle = 270 OrElse adjustAngle = -(90) Then
			'Angle is 270 degree
			alignNum -= 2
		End If

		If alignNum > 8 Then
			alignNum = alignNum Mod 8
		ElseIf alignNum <= 0 Then
			alignNum = 8 + alignNum
		End If

		Return NumToAlignment(alignNum)
	End Function

	''' <summary>
	''' Chuyển giá trị ContentAlignment thành số tương ứng (thứ tự bắt đầu từ 1 tương ứng với 
	''' BottomLeft ngược chiều kim đồng hồ).
	''' </summary>
	''' <param name="align">Dữ liệu ContentAlignment cần chuyển.</param>
	''' <returns>Trả về số 1-8.</returns>
	Protected Overridable Function AlignmentToNum(ByVal align As ContentAlignment) As Integer
		' MiddleCenter has no place on the ring and would throw here. Both conversion functions
		' return it before calling this.
		Select Case align
			Case ContentAlignment.BottomLeft
				Return 1
			Case ContentAlignment.MiddleLeft
				Return 2
			Case ContentAlignment.TopLeft
				Return 3
			Case ContentAlignment.TopCenter
				Return 4
			Case ContentAlignment.TopRight
				Return 5
			Case ContentAlignment.MiddleRight
				Return 6
			Case ContentAlignment.BottomRight
				Return 7
			Case ContentAlignment.BottomCenter
				Return 8
			Case Else
				Throw New Exception("ContentAlignment không hợp lệ.")
		End Select
	End Function

	''' <summary>
	''' Chuyển giá trị số thành giá trị ContentAlignment tương ứng.
	''' </summary>
	''' <param name="num">Số cần chuyển, nhận giá trị từ 1-8.</param>
	''' <returns>Trả về giá trị ContentAlignment tương ứng.</returns>
	Protected Overridable Function NumToAlignment(ByVal num As Integer) As ContentAlignment
		Select Case num
			Case 1
				Return ContentAlignment.BottomLeft
			Case 2
				Return ContentAlignment.MiddleLeft
			Case 3
				Return ContentAlignment.TopLeft
			Case 4
				Return ContentAlignment.TopCenter
			Case 5
				Return ContentAlignment.TopRight
			Case 6
				Return ContentAlignment.MiddleRight
			Case 7
				Return ContentAlignment.BottomRight
			Case 8
				Return ContentAlignment.BottomCenter
			Case Else
				Throw New Exception("Number không hợp lệ.")
		End Select
	End Function

	Protected Function GetSignImageFromName(docCell As PrtDocumentCell) As Image
		Dim result As Image = Nothing
		Try
			' Without a name, with iSuDungKySo_ = 0, or with no ListCK, no signature is looked up
			' and Nothing is returned.
			If String.IsNullOrEmpty(docCell.Name) OrElse
				iSuDungKySo_ = 0 OrElse ListCK Is Nothing Then
				Exit Try
			End If

			Dim ck As Dictionary(Of String, Object)
			If ListCK.ContainsKey(docCell.Name) Then

				ck = Nothing
				If ListCK.TryGetValue(docCell.Name, ck) AndAlso
					ck IsNot Nothing Then

					Dim sign As Bitmap = InforSignImage(ck)
					If sign IsNot Nothing Then
						' The caller gets the result of CloneImage, not the bitmap returned by
						' InforSignImage.
						result = ImageUlt.CloneImage(CType(sign, Image))
					End If
				End If


			End If
		Catch ex As Exception
			' Failures are logged and not rethrown, so callers see only Nothing.
			Logs.SaveLog("Lỗi nạp dữ liệu chữ kí số: " & vbNewLine & ex.ToString)
		End Try

		Return result
	End Function

#Region " static converter functions "

	''' <summary>
	''' Nạp các dữ liệu PrtDocumentCell vào các cấu trúc của CommonComponents sau 
	''' khi đã convert các kiểu đếm đơn vị thành đơn vị twips.
	''' Hàm này load dữ liệu lên đối tượng truyền vào và không giải phóng giá tại 
	''' tham chiếu overload với hàm này.
	''' </summary>
	''' <param name="docPage">Page của PrtDocument.</param>
	''' <param name="clsPage">Page của clsPrint.</param>
	''' <param name="settings">Thiết lập cho các phần chuyển đổi.</param>
	Public Shared Sub SetDocPageDataToClsPrintPage(
		ByVal docPage As PrtDocumentPage,
		ByVal clsPage As clsPrint.Pages,
		ByVal settings As PrtDocumentToClsPrintSettings)

		' Every shared entry point forwards to one shared converter instance, which is created on
		' first use.
		If _defObj Is Nothing Then _defObj = New PrtDocumentConverter
		_defObj.DoSetDocPageDataToClsPrintPage(docPage, clsPage, settings)
	End Sub

	''' <summary>
	''' Kết xuất toàn bộ dữ liệu PrtDocument vào clsPrint.
	''' Hàm này không giải phóng giá tại tham chiếu của đối tượng truyền vào.
	''' </summary>
	''' <param name="doc">Tài liệu của PrintDocument.</param>
	''' <param name="clsPrint">Tài liệu của clsPrint.</param>
	''' <param name="settings">Thiết lập để xuất.</param>
	Public Shared Sub PrintDocumentToClsPrint(
		ByVal doc As PrtDocument,
		ByRef clsPrint As clsPrint,
		ByVal settings As PrtDocumentToClsPrintSettings)

		If _defObj Is Nothing Then _defObj = New PrtDocumentConverter
		_defObj.DoPrintDocumentToClsPrint(doc, clsPrint, settings)
	End Sub

	Public Shared Sub PrintDocumentToClsPrint(
		ByVal doc As PrtDocument,
		ByRef clsPrint As clsPrint)

		If _defObj Is Nothing Then _defObj = New PrtDocumentConverter
		_defObj.DoPrintDocumentToClsPrint(doc, clsPrint)
	End Sub

	Public Shared Function PrintDocumentToClsPrint(
		ByVal doc As PrtDocument, ByVal settings As PrtDocumentToClsPrintSettings) As clsPrint

		If _defObj Is Nothing Then _defObj = New PrtDocumentConverter
		Return _defObj.DoPrintDocumentToClsPrint(doc, settings)
	End Function

	Public Shared Function PrintDocumentToClsPrint(ByVal doc As PrtDocument) As clsPrint
		If _defObj Is Nothing Then _defObj = New PrtDocumentConverter
		Return _defObj.DoPrintDocumentToClsPrint(doc)
	End Function


	Public Shared Function ClsPrintToPrintDocument(
		ByVal rpt As clsPrint, ByVal settings As ClsPrintToPrtDocumentSettings) As PrtDocument

		If _defObj Is Nothing Then _defObj = New PrtDocumentConverter
		Return _defObj.DoClsPrintToPrintDocument(rpt, settings)
	End Function

	Public Shared Function ClsPrintToPrintDocument(ByVal rpt As clsPrint) As PrtDocument
		If _defObj Is Nothing Then _defObj = New PrtDocumentConverter
		Return _defObj.DoClsPrintToPrintDocument(rpt)
	End Function

	Public Shared Sub PreparePrtPrintDocument(ByVal doc As PrtDocument, ByVal clsPrint As clsPrint)
		If _defObj Is Nothing Then _defObj = New PrtDocumentConverter
		_defObj.DoPreparePrtPrintDocument(doc, clsPrint)
	End Sub

	Public Shared Sub PreparePrtPrintDocument(ByVal doc As PrtDocument)
		If _defObj Is Nothing Then _defObj = New PrtDocumentConverter
		_defObj.DoPreparePrtPrintDocument(doc)
	End Sub

	''' <summary>
	''' Kiểm tra các thuộc tính của PrtDocument để chuẩn bị cho việc xem trước nếu cần thiết.
	''' </summary>
	Public Shared Sub PrepareShowingPrtDocument(ByVal doc As PrtDocument, ByVal clsPrint As clsPrint)
		If _defObj Is Nothing Then _defObj = New PrtDocumentConverter
		_defObj.DoPrepareShowingPrtDocument(doc, clsPrint)
	End Sub

	Public Shared Sub PrepareShowingPrtDocument(ByVal doc As PrtDocument)
		If _defObj Is Nothing Then _defObj = New PrtDocumentConverter
		_defObj.DoPrepareShowingPrtDocument(doc)
	End Sub

	''' <summary>
	''' Hàm tiện ích xoay ảnh theo góc rotateAngle.
	''' </summary>
	Public Shared Function RotateImage(img As Image, rotateAngle As Single) As Image
		Return ImageUlt.RotateImage(img, rotateAngle, True)
	End Function

	Public Shared Sub LoadPrtDocumentRuntimeData(doc As PrtDocument, ByRef msg As String)
		If doc Is Nothing Then
			Throw New Exception("PrtDocument Nothing.")
		End If

		Dim allCells() As PrtDocumentCell = Nothing
		Dim allCellSignCells() As PrtDocumentCell = Nothing

		' For documents with FromFile = True, the cell arrays stay Nothing, so no signature or
		' fingerprint images are loaded.
		If doc.FromFile = False Then
			If allCells Is Nothing Then allCells = doc.GetAllCells()
			allCellSignCells = (From c In allCells Where c.CellType = CellTypes.Signature).ToArray
		End If

		'Load các ảnh chữ kí số chẳng hạn nếu có.
		If allCellSignCells IsNot Nothing AndAlso allCellSignCells.Count > 0 Then
			Dim vutil = New TORSATECDocViewerSignatureAgent
			vutil.Parameters = doc.Parameters
			For Each c In allCellSignCells
				' The same msg is passed to every cell load, so each agent works on one shared
				' message string.
				vutil.LoadDocCellSignData(c, msg)
			Next
		End If


		If doc.FromFile = False Then
			' The cell list from the signature pass is reused, so GetAllCells runs at most once.
			If allCells Is Nothing Then allCells = doc.GetAllCells()
			allCellSignCells = (From c In allCells Where c.CellType = CellTypes.Fingerprint).ToArray
		End If

		'Load các ảnh vân tay nếu có.
		If allCellSignCells IsNot Nothing AndAlso allCellSignCells.Count > 0 Then
			Dim vutil = New TORSATECDocViewerFingerprintAgent
			vutil.Parameters = doc.Parameters
			For Each c In allCellSignCells
				vutil.LoadDocCellSignData(c, msg)
			Next
		End If
	End Sub
#End Region

	'----------------------------------------------------

	Public Sub New()
		' _gms draws on a 1x1 bitmap set to 600 dpi, so this Graphics reports 600 dpi.
		Dim bmp As New Bitmap(1, 1)
		bmp.SetResolution(600, 600)
		_gms = Graphics.FromImage(bmp)
	End Sub

End Class
