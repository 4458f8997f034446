' Holds the base pixel sizes of a month calendar grid and returns them multiplied by a horizontal
' or vertical scale factor. The constructor fixes the cell size and the scales. The Has setters
' switch optional columns and the date bar on or off. Callers then read widths and edges to place
' each region. Getters scale their unscaled fields at read time, so a toggle or a new cell size
' shows up in every later read.
Imports System.Windows.Forms

Imports System.Drawing.Printing
Imports Zeiterfassung.Logic

''' <summary>
''' Integer getters multiply by a Single and convert back to Integer, so results are rounded: 130 *
''' 0.75 = 97.5 becomes 98.
''' </summary>
Class MonthCalendarLayoutValues
#Region "Member Variables"

    Private _xscale As Single = 1.0
    Private _yscale As Single = 1.0
    Private _widthMargin As Single = 40.0
    Private _heightMargin As Single = 60.0
    Private _captionMargin As Single = 35.0
    Private _widthPersonalNumber As Integer = 60
    Private _widthUserName As Integer = 130
    Private _widthMonthStart As Integer = 40
    Private _widthMonthEnd As Integer = 40
    Private _heightMonthLabels As Integer = 18
    Private _heightDayLabels As Integer = 30
    Private _heightDatebar As Integer = 20
    Private _monthCellWidth As Integer
    Private _monthCellHeight As Integer

#End Region

#Region "Properties"

    Public ReadOnly Property CaptionMargin() As Single
        Get
            Return _captionMargin * _yscale
        End Get
    End Property

    Public ReadOnly Property WidthPersonalNumber() As Integer
        Get
            Return _widthPersonalNumber * _xscale
        End Get
    End Property

    ''' <summary>
    ''' True restores the fixed 60 width and False sets it to 0. That removes the column from
    ''' EntryCalendarLeftEdge; the other Has setters work the same way.
    ''' </summary>
    Public WriteOnly Property HasPersonalNumber() As Boolean
        Set(Value As Boolean)
            If Value Then
                _widthPersonalNumber = 60
            Else
                _widthPersonalNumber = 0
            End If
        End Set
    End Property

    Public ReadOnly Property WidthUserName() As Integer
        Get
            Return _widthUserName * _xscale
        End Get
    End Property

    Public ReadOnly Property WidthMonthStart() As Integer
        Get
            Return _widthMonthStart * _xscale
        End Get
    End Property

    Public WriteOnly Property HasMonthStart() As Boolean
        Set(Value As Boolean)
            If Value Then
                _widthMonthStart = 40
            Else
                _widthMonthStart = 0
            End If
        End Set
    End Property

    Public ReadOnly Property WidthMonthEnd() As Integer
        Get
            Return _widthMonthEnd * _xscale
        End Get
    End Property

    Public WriteOnly Property HasMonthEnd() As Boolean
        Set(Value As Boolean)
            If Value Then
                _widthMonthEnd = 40
            Else
                _widthMonthEnd = 0
            End If
        End Set
    End Property

    Public ReadOnly Property HeightMonthLabels() As Integer
        Get
            Return _heightMonthLabels * _yscale
        End Get
    End Property

    Public ReadOnly Property HeightDayLabels() As Integer
        Get
            Return _heightDayLabels * _yscale
        End Get
    End Property

    Public ReadOnly Property HeightDatebar() As Integer
        Get
            Return _heightDatebar * _yscale
        End Get
    End Property

    Public WriteOnly Property HasDatebar() As Boolean
        Set(Value As Boolean)
            If Value Then
                _heightDatebar = 20
            Else
                _heightDatebar = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the value unscaled but the getter scales it, so setting 30 with xscale 2
    ''' reads back as 60.
    ''' </summary>
    Public Property MonthCellWidth() As Integer
        Get
            Return _monthCellWidth * _xscale
        End Get
        Set(Value As Integer)
            _monthCellWidth = Value
        End Set
    End Property

    Public Property MonthCellHeight() As Integer
        Get
            Return _monthCellHeight * _yscale
        End Get
        Set(Value As Integer)
            _monthCellHeight = Value
        End Set
    End Property

    ''' <summary>
    ''' The margin plus one cell width; with cell width 25 and xscale 2 this gives (40 + 25) * 2 =
    ''' 130.
    ''' </summary>
    Public ReadOnly Property LeftEdge() As Single
        Get
            Return (_widthMargin + _monthCellWidth) * _xscale
        End Get
    End Property

    Public ReadOnly Property TopEdge() As Single
        Get
            Return _heightMargin * _yscale
        End Get
    End Property

    ''' <summary>
    ''' Adds the personal number, month start and user name columns to LeftEdge's sum but not the
    ''' month end width. At scale 1 with every column on and cell width 25, this gives 40 + 25 + 60
    ''' + 40 + 130 = 295.
    ''' </summary>
    Public ReadOnly Property EntryCalendarLeftEdge() As Single
        Get
            Return (_widthMargin + _monthCellWidth + _widthPersonalNumber + _widthMonthStart + _widthUserName) * _xscale
        End Get
    End Property

    ''' <summary>
    ''' At scale 1 this is 60 + 18 + 30 + 20 = 128, or 108 once HasDatebar is set to False.
    ''' </summary>
    Public ReadOnly Property EntryCalendarTopEdge() As Single
        Get
            Return (_heightMargin + _heightMonthLabels + _heightDayLabels + _heightDatebar) * _yscale
        End Get
    End Property

    ''' <summary>
    ''' The same header heights as EntryCalendarTopEdge but without the margin and without any
    ''' scale, for example 68 with the date bar on.
    ''' </summary>
    Public ReadOnly Property HeaderSize() As Single
        Get
            Return (_heightMonthLabels + _heightDayLabels + _heightDatebar)
        End Get
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' The scales default to 1, so omitting them leaves every getter returning its base size.
    ''' </summary>
    Public Sub New(cellWidth As Integer, cellHeight As Integer, Optional xscale As Single = 1, Optional yscale As Single = 1)
        _xscale = xscale
        _yscale = yscale
        _monthCellWidth = cellWidth
        _monthCellHeight = cellHeight
    End Sub
#End Region
End Class
