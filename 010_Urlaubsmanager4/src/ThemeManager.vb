''' <summary>
''' Keeps one shared theme selection for the application and pushes it into the DotNetBar
''' StyleManager. A theme ID passed to SetCurrentUM4Theme is mapped to a UM4Theme and stored through
''' the CurrentUM4Theme setter. The setter calls ReloadTheme, which applies the base style and tint
''' and raises UM4ThemeChanged. Callers reach this state only through the lazily created Instance.
''' GetCurrentUM4ThemeName runs the mapping backwards from the StyleManager's live style and tint.
''' </summary>
Public Class ThemeManager
    Private Shared _instance As ThemeManager
    Private _currentTheme As UM4Theme

    Public Shared ReadOnly Property Instance() As ThemeManager
        Get
            ' The object is created on first access, and later calls return the same one, so every
            ' caller shares one current theme.
            If _instance Is Nothing Then
                _instance = New ThemeManager
            End If
            Return _instance
        End Get
    End Property

    Public Property CurrentUM4Theme As UM4Theme
        Get
            Return _currentTheme
        End Get
        Set(value As UM4Theme)
            _currentTheme = value
            ' Assigning a theme applies it at once. Assigning Nothing makes ReloadTheme throw when
            ' it reads BaseTheme.
            ReloadTheme()
        End Set
    End Property

    <Obsolete()>
    Public Function GetCurrentUM4ThemeName() As String
        ' Windows7Blue maps to STANDARD whatever the tint is, so only the Office2010Silver themes
        ' are told apart by ColorTint. For example, after SetCurrentUM4Theme(LIGHT) the tint is
        ' RoyalBlue and LIGHT comes back, while any unlisted tint gives CUSTOM.
        If DevComponents.DotNetBar.StyleManager.Style = DevComponents.DotNetBar.eStyle.Windows7Blue Then
            Return UM4ThemeNames.STANDARD
        Else
            Dim currentColor As Color = DevComponents.DotNetBar.StyleManager.ColorTint
            If currentColor = Color.Empty Then
                Return UM4ThemeNames.SILVER
            ElseIf currentColor = Color.RoyalBlue Then
                Return UM4ThemeNames.LIGHT
            ElseIf currentColor = Color.Green Then
                Return UM4ThemeNames.GREEN
            ElseIf currentColor = Color.DeepPink Then
                Return UM4ThemeNames.PINK
            ElseIf currentColor = Color.Yellow Then
                Return UM4ThemeNames.SUNNY
            Else
                Return UM4ThemeNames.CUSTOM
            End If
        End If
    End Function

    Public Sub SetCurrentUM4Theme(ByVal themeID As String)
        ' Unknown IDs, including CUSTOM, fall to Case Else and get the same values as STANDARD.
        ' The secondary color is Empty in every case.
        Select Case themeID
            Case UM4ThemeNames.STANDARD
                CurrentUM4Theme = New UM4Theme(DevComponents.DotNetBar.eStyle.Windows7Blue, Color.Empty, Color.Empty, Color.LightBlue, True)
            Case UM4ThemeNames.SILVER
                CurrentUM4Theme = New UM4Theme(DevComponents.DotNetBar.eStyle.Office2010Silver, Color.Empty, Color.Empty, Color.Gray, False)
            Case UM4ThemeNames.LIGHT
                CurrentUM4Theme = New UM4Theme(DevComponents.DotNetBar.eStyle.Office2010Silver, Color.RoyalBlue, Color.Empty, Color.LightBlue, False)
            Case UM4ThemeNames.GREEN
                CurrentUM4Theme = New UM4Theme(DevComponents.DotNetBar.eStyle.Office2010Silver, Color.Green, Color.Empty, Color.LightGreen, False)
            Case UM4ThemeNames.PINK
                CurrentUM4Theme = New UM4Theme(DevComponents.DotNetBar.eStyle.Office2010Silver, Color.DeepPink, Color.Empty, Color.Pink, False)
            Case UM4ThemeNames.SUNNY
                CurrentUM4Theme = New UM4Theme(DevComponents.DotNetBar.eStyle.Office2010Silver, Color.Yellow, Color.Empty, Color.Yellow, False)
            Case Else
                CurrentUM4Theme = New UM4Theme(DevComponents.DotNetBar.eStyle.Windows7Blue, Color.Empty, Color.Empty, Color.LightBlue, True)
        End Select
        ' The setter has already raised UM4ThemeChanged through ReloadTheme, so subscribers
        ' receive the event twice for each call of this method.
        RaiseEvent UM4ThemeChanged()
    End Sub

    ''' <summary>
    ''' A theme must have been set first. Calling this again reapplies the stored theme to the
    ''' StyleManager.
    ''' </summary>
    Public Sub ReloadTheme()
        ' Only the base style and the primary color reach the StyleManager. The secondary color,
        ' date bar color and legacy-button flag are not applied here and are only available
        ' through CurrentUM4Theme.
        DevComponents.DotNetBar.StyleManager.Style = _currentTheme.BaseTheme
        DevComponents.DotNetBar.StyleManager.ColorTint = _currentTheme.PrimaryColor
        RaiseEvent UM4ThemeChanged()
    End Sub

    Public Event UM4ThemeChanged()

    ''' <summary>
    ''' Holds only string constants, which serve as the IDs accepted by SetCurrentUM4Theme and
    ''' returned by GetCurrentUM4ThemeName. CUSTOM is only ever returned, never accepted as its own
    ''' theme.
    ''' </summary>
    Public Structure UM4ThemeNames
        Public Const STANDARD As String = "STANDARD"
        Public Const LIGHT As String = "LIGHT"
        Public Const SILVER As String = "SILVER"
        Public Const GREEN As String = "GREEN"
        Public Const PINK As String = "PINK"
        Public Const SUNNY As String = "SUNNY"
        Public Const CUSTOM As String = "CUSTOM"
    End Structure

End Class

''' <summary>
''' Value holder for one theme, and ThemeManager builds one for each theme ID.
''' </summary>
Public Class UM4Theme
    ''' <summary>
    ''' Represents the current base style
    ''' </summary>
    Public Property BaseTheme As DevComponents.DotNetBar.eStyle

    ''' <summary>
    ''' Represents the color, that is used for and on the dark buttons 
    ''' </summary>
    Public Property PrimaryColor As Color

    ''' <summary>
    ''' Represents the color, that is used as background for content on the dark buttons 
    ''' </summary>
    Public Property SecondaryColor As Color

    ''' <summary>
    ''' Represents the color, that is used for the datebar
    ''' </summary>
    Public Property DateBarColor As Color

    ''' <summary>
    ''' Represents, if legacy header buttons should be used
    ''' </summary>
    Public Property UseLegacyHeaderButtons As Boolean

    ''' <summary>
    ''' DateBarColor is left unset, so it keeps the default Color value, which equals Color.Empty.
    ''' The other values match the STANDARD theme.
    ''' </summary>
    Public Sub New()
        Me.BaseTheme = DevComponents.DotNetBar.eStyle.Windows7Blue
        Me.PrimaryColor = Color.Empty
        Me.SecondaryColor = Color.Empty
        Me.UseLegacyHeaderButtons = True
    End Sub

    Public Sub New(baseTheme As DevComponents.DotNetBar.eStyle, primaryColor As Color, secondaryColor As Color, dateBarColor As Color, useLegacyHeaderButtons As Boolean)
        Me.BaseTheme = baseTheme
        Me.PrimaryColor = primaryColor
        Me.SecondaryColor = secondaryColor
        Me.DateBarColor = dateBarColor
        Me.UseLegacyHeaderButtons = useLegacyHeaderButtons
    End Sub

End Class
