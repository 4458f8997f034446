''' <summary>
''' Holds the margins and cell sizes used to lay out a year calendar, and derives the grid's left
''' and top edges from them. Margins and the month-name width are fixed; only the cell size can
''' change, through the constructor or the two cell properties.
''' </summary>
Friend Class YearCalendarLayoutValues
  Private _widthMargin As Single = 40
  Private _heightMargin As Single = 60
  Private _captionMargin As Single = 35
  Private _widthMonthName As Integer = 100
  Private _monthCellWidth As Integer = 30
  Private _monthCellHeight As Integer = 30

  Public ReadOnly Property CaptionMargin As Single
    Get
      Return _captionMargin
    End Get
  End Property

  Public ReadOnly Property WidthMonthName As Integer
    Get
      Return _widthMonthName
    End Get
  End Property

  ''' <summary>
  ''' This returns the cell height, so changing MonthCellHeight also changes HeaderSize and
  ''' EntryCalendarTopEdge.
  ''' </summary>
  Public ReadOnly Property HeightDayLabels As Integer
    Get
      Return _monthCellHeight
    End Get
  End Property

  Public Property MonthCellWidth As Integer
    Get
      Return _monthCellWidth
    End Get
    Set(value As Integer)
      _monthCellWidth = value
    End Set
  End Property

  Public Property MonthCellHeight As Integer
    Get
      Return _monthCellHeight
    End Get
    Set(value As Integer)
      _monthCellHeight = value
    End Set
  End Property

  Public ReadOnly Property LeftEdge As Single
    Get
      Return _widthMargin
    End Get
  End Property

  Public ReadOnly Property TopEdge As Single
    Get
      Return _heightMargin
    End Get
  End Property

  Public ReadOnly Property EntryCalendarLeftEdge As Single
    Get
      ' With the defaults this is 40 + 100 = 140.
      Return _widthMargin + _widthMonthName
    End Get
  End Property

  Public ReadOnly Property EntryCalendarTopEdge As Single
    Get
      ' By default this is 60 + 30 = 90; after New(20, 25) it is 60 + 25 = 85.
      Return _heightMargin + HeaderSize
    End Get
  End Property

  Public ReadOnly Property HeaderSize As Single
    Get
      Return HeightDayLabels
    End Get
  End Property


  Sub New()

  End Sub

  ''' <summary>
  ''' The values are stored without range checks, and the margins keep their defaults.
  ''' </summary>
  Sub New(cellWidth As Integer, cellHeight As Integer)
    _monthCellWidth = cellWidth
    _monthCellHeight = cellHeight
  End Sub
End Class
