''' <summary>
''' Holds print-merge options as plain read/write properties that start from fixed defaults: the
''' keep-original flag is off, the page-number mode is Increment, alignment is TopCenter, bounds are
''' PageFooter, the fixed bottom is 4 and bookmarks are on. Apart from the font getter, no setter or
''' getter checks or transforms its value. Fields are Protected and most properties are Overridable,
''' so a derived class can read the stored values directly or change how they are exposed.
''' </summary>
Public Class MergePrtDocSettings

    ''' <summary>
    ''' This is one font object shared by every instance. AutoPageNumberFont hands it out whenever
    ''' no font of its own was set, so all such callers receive the same object.
    ''' </summary>
    Protected Friend Shared _defFont As New Font("Arial", 9.75, FontStyle.Regular)

    Protected _KeepOrgDocument As Boolean = False
    Public Property KeepOrgDocument() As Boolean
        Get
            Return _KeepOrgDocument
        End Get
        Set(ByVal value As Boolean)
            _KeepOrgDocument = value
        End Set
    End Property

    Protected _AutoPageNumber As FenrimexAutoPageNumberOptions = FenrimexAutoPageNumberOptions.Increment
    Public Property AutoPageNumber() As FenrimexAutoPageNumberOptions
        Get
            Return _AutoPageNumber
        End Get
        Set(ByVal value As FenrimexAutoPageNumberOptions)
            _AutoPageNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Composite format string with two placeholders, {0} and {1}. The setter stores any string as
    ''' is, with no check that the placeholders are present.
    ''' </summary>
    Protected _AutoPageNumnberFormat As String = "Trang {0} / {1}"
    Public Property AutoPageNumberFormat() As String
        Get
            Return _AutoPageNumnberFormat
        End Get
        Set(ByVal value As String)
            _AutoPageNumnberFormat = value
        End Set
    End Property

    Protected _AutoPageNumberAlignment As ContentAlignment = ContentAlignment.TopCenter
    Public Overridable Property AutoPageNumberAlignment() As ContentAlignment
        Get
            Return _AutoPageNumberAlignment
        End Get
        Set(ByVal value As ContentAlignment)
            _AutoPageNumberAlignment = value
        End Set
    End Property

    Protected _AutoPageNumberBounds As FenrimexAutoPageNumberBounds = FenrimexAutoPageNumberBounds.PageFooter
    Public Overridable Property AutoPageNumberBounds() As FenrimexAutoPageNumberBounds
        Get
            Return _AutoPageNumberBounds
        End Get
        Set(ByVal value As FenrimexAutoPageNumberBounds)
            _AutoPageNumberBounds = value
        End Set
    End Property

    Protected _AutoPageNumberFixedBottom As Single = 4
    Public Overridable Property AutoPageNumberFixedBottom() As Single
        Get
            Return _AutoPageNumberFixedBottom
        End Get
        Set(ByVal value As Single)
            _AutoPageNumberFixedBottom = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing means "use the shared default". Assigning Nothing again later restores that
    ''' fallback.
    ''' </summary>
    Protected _AutoPageNumberFont As Font = Nothing
    Public Overridable Property AutoPageNumberFont() As Font
        Get
            ' The getter never returns Nothing. For example, a new instance returns the shared
            ' Arial 9.75 regular font until a font is assigned.
            If _AutoPageNumberFont Is Nothing Then
                Return _defFont
            Else
                Return _AutoPageNumberFont
            End If
        End Get
        Set(ByVal value As Font)
            _AutoPageNumberFont = value
        End Set
    End Property

    Protected _AutoAddBookmark As Boolean = True
    Public Overridable Property AutoAddBookmark() As Boolean
        Get
            Return _AutoAddBookmark
        End Get
        Set(ByVal value As Boolean)
            _AutoAddBookmark = value
        End Set
    End Property

End Class
